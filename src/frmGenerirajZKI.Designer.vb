<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenerirajZKI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGenerirajZKI))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnPrikazi = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpDo = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpOd = New System.Windows.Forms.DateTimePicker()
        Me.rbZakljuceni = New System.Windows.Forms.RadioButton()
        Me.rbNezakljuceni = New System.Windows.Forms.RadioButton()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.btnGenerirajZKI = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgv1 = New System.Windows.Forms.DataGridView()
        Me.Odabir = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DatumRacuna = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrRacuna = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iznos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ZKI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JIR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParagonBrRacun = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kasa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnOznaciSve = New System.Windows.Forms.Button()
        Me.btnOdznaciSve = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnPrikazi)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dtpDo)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.dtpOd)
        Me.GroupBox1.Controls.Add(Me.rbZakljuceni)
        Me.GroupBox1.Controls.Add(Me.rbNezakljuceni)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnPrikazi
        '
        Me.btnPrikazi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrikazi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.btnPrikazi, "btnPrikazi")
        Me.btnPrikazi.Name = "btnPrikazi"
        Me.btnPrikazi.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'dtpDo
        '
        Me.dtpDo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dtpDo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        resources.ApplyResources(Me.dtpDo, "dtpDo")
        Me.dtpDo.Name = "dtpDo"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'dtpOd
        '
        Me.dtpOd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dtpOd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        resources.ApplyResources(Me.dtpOd, "dtpOd")
        Me.dtpOd.MinDate = New Date(2013, 1, 1, 0, 0, 0, 0)
        Me.dtpOd.Name = "dtpOd"
        '
        'rbZakljuceni
        '
        resources.ApplyResources(Me.rbZakljuceni, "rbZakljuceni")
        Me.rbZakljuceni.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbZakljuceni.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbZakljuceni.Name = "rbZakljuceni"
        Me.rbZakljuceni.UseVisualStyleBackColor = True
        '
        'rbNezakljuceni
        '
        resources.ApplyResources(Me.rbNezakljuceni, "rbNezakljuceni")
        Me.rbNezakljuceni.Checked = True
        Me.rbNezakljuceni.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbNezakljuceni.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbNezakljuceni.Name = "rbNezakljuceni"
        Me.rbNezakljuceni.TabStop = True
        Me.rbNezakljuceni.UseVisualStyleBackColor = True
        '
        'btnOdustani
        '
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'btnGenerirajZKI
        '
        Me.btnGenerirajZKI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGenerirajZKI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.btnGenerirajZKI, "btnGenerirajZKI")
        Me.btnGenerirajZKI.Name = "btnGenerirajZKI"
        Me.btnGenerirajZKI.UseVisualStyleBackColor = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Name = "Label3"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgv1)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'dgv1
        '
        Me.dgv1.AllowUserToAddRows = False
        Me.dgv1.AllowUserToDeleteRows = False
        Me.dgv1.AllowUserToResizeRows = False
        Me.dgv1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgv1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Odabir, Me.ID, Me.DatumRacuna, Me.Sat, Me.BrRacuna, Me.Iznos, Me.ZKI, Me.JIR, Me.ParagonBrRacun, Me.MT, Me.Kasa})
        Me.dgv1.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv1.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.dgv1, "dgv1")
        Me.dgv1.GridColor = System.Drawing.Color.LightSteelBlue
        Me.dgv1.Name = "dgv1"
        Me.dgv1.ReadOnly = True
        Me.dgv1.RowHeadersVisible = False
        Me.dgv1.RowTemplate.Height = 24
        Me.dgv1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv1.TabStop = False
        '
        'Odabir
        '
        Me.Odabir.DataPropertyName = "Odabir"
        resources.ApplyResources(Me.Odabir, "Odabir")
        Me.Odabir.Name = "Odabir"
        Me.Odabir.ReadOnly = True
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DatumRacuna
        '
        Me.DatumRacuna.DataPropertyName = "DatumRacuna"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Format = "d"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.DatumRacuna.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.DatumRacuna, "DatumRacuna")
        Me.DatumRacuna.Name = "DatumRacuna"
        Me.DatumRacuna.ReadOnly = True
        Me.DatumRacuna.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Sat
        '
        Me.Sat.DataPropertyName = "Sat"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.Format = "T"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.Sat.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.Sat, "Sat")
        Me.Sat.Name = "Sat"
        Me.Sat.ReadOnly = True
        Me.Sat.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BrRacuna
        '
        Me.BrRacuna.DataPropertyName = "BrRacuna"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Format = "0"
        DataGridViewCellStyle8.NullValue = "0"
        Me.BrRacuna.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.BrRacuna, "BrRacuna")
        Me.BrRacuna.Name = "BrRacuna"
        Me.BrRacuna.ReadOnly = True
        Me.BrRacuna.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Iznos
        '
        Me.Iznos.DataPropertyName = "Iznos"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = "0"
        Me.Iznos.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.Iznos, "Iznos")
        Me.Iznos.Name = "Iznos"
        Me.Iznos.ReadOnly = True
        Me.Iznos.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ZKI
        '
        Me.ZKI.DataPropertyName = "ZKI"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ZKI.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.ZKI, "ZKI")
        Me.ZKI.Name = "ZKI"
        Me.ZKI.ReadOnly = True
        Me.ZKI.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'JIR
        '
        Me.JIR.DataPropertyName = "JIR"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.JIR.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.JIR, "JIR")
        Me.JIR.Name = "JIR"
        Me.JIR.ReadOnly = True
        Me.JIR.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ParagonBrRacun
        '
        Me.ParagonBrRacun.DataPropertyName = "ParagonBrRacun"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ParagonBrRacun.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.ParagonBrRacun, "ParagonBrRacun")
        Me.ParagonBrRacun.Name = "ParagonBrRacun"
        Me.ParagonBrRacun.ReadOnly = True
        Me.ParagonBrRacun.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'MT
        '
        Me.MT.DataPropertyName = "MT"
        resources.ApplyResources(Me.MT, "MT")
        Me.MT.Name = "MT"
        Me.MT.ReadOnly = True
        Me.MT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Kasa
        '
        Me.Kasa.DataPropertyName = "Kasa"
        resources.ApplyResources(Me.Kasa, "Kasa")
        Me.Kasa.Name = "Kasa"
        Me.Kasa.ReadOnly = True
        Me.Kasa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'btnDown
        '
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.Image = My.Resources.Resources.down_32x32
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TabStop = False
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        Me.btnUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUp.Image = My.Resources.Resources.up_32x32
        resources.ApplyResources(Me.btnUp, "btnUp")
        Me.btnUp.Name = "btnUp"
        Me.btnUp.TabStop = False
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'btnOznaciSve
        '
        Me.btnOznaciSve.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOznaciSve, "btnOznaciSve")
        Me.btnOznaciSve.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOznaciSve.Name = "btnOznaciSve"
        Me.btnOznaciSve.UseVisualStyleBackColor = False
        '
        'btnOdznaciSve
        '
        Me.btnOdznaciSve.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOdznaciSve, "btnOdznaciSve")
        Me.btnOdznaciSve.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdznaciSve.Name = "btnOdznaciSve"
        Me.btnOdznaciSve.UseVisualStyleBackColor = False
        '
        'frmGenerirajZKI
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOdznaciSve)
        Me.Controls.Add(Me.btnOznaciSve)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnGenerirajZKI)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmGenerirajZKI"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpDo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpOd As System.Windows.Forms.DateTimePicker
    Friend WithEvents rbZakljuceni As System.Windows.Forms.RadioButton
    Friend WithEvents rbNezakljuceni As System.Windows.Forms.RadioButton
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents btnGenerirajZKI As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnPrikazi As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents dgv1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnOznaciSve As System.Windows.Forms.Button
    Friend WithEvents btnOdznaciSve As System.Windows.Forms.Button
    Friend WithEvents Odabir As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DatumRacuna As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BrRacuna As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Iznos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ZKI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JIR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ParagonBrRacun As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kasa As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
