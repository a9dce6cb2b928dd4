<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStanjeZaliha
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStanjeZaliha))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblNazivDokumenta = New System.Windows.Forms.Label()
        Me.lblDatum = New System.Windows.Forms.Label()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.btnPrikaz = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbSortAbeceda = New System.Windows.Forms.RadioButton()
        Me.rbSortPice_Hrana = New System.Windows.Forms.RadioButton()
        Me.rbSortOdjel = New System.Windows.Forms.RadioButton()
        Me.rbUgo = New System.Windows.Forms.RadioButton()
        Me.rbTrgovina = New System.Windows.Forms.RadioButton()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.NazivArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Zaliha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDOdjela = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NazivOdjela = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Hrana = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDatum = New System.Windows.Forms.Button()
        Me.btnIspis = New System.Windows.Forms.Button()
        Me.lblSmartPosPlus = New System.Windows.Forms.Label()
        Me.GroupBox4.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNazivDokumenta
        '
        resources.ApplyResources(Me.lblNazivDokumenta, "lblNazivDokumenta")
        Me.lblNazivDokumenta.ForeColor = System.Drawing.Color.Red
        Me.lblNazivDokumenta.Name = "lblNazivDokumenta"
        '
        'lblDatum
        '
        resources.ApplyResources(Me.lblDatum, "lblDatum")
        Me.lblDatum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDatum.Name = "lblDatum"
        '
        'btnOdustani
        '
        Me.btnOdustani.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.Image = My.Resources.Resources.cancel_32
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TabStop = False
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'btnPrikaz
        '
        Me.btnPrikaz.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrikaz.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrikaz.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPrikaz.Image = My.Resources.Resources.Find
        resources.ApplyResources(Me.btnPrikaz, "btnPrikaz")
        Me.btnPrikaz.Name = "btnPrikaz"
        Me.btnPrikaz.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbSortAbeceda)
        Me.GroupBox4.Controls.Add(Me.rbSortPice_Hrana)
        Me.GroupBox4.Controls.Add(Me.rbSortOdjel)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'rbSortAbeceda
        '
        resources.ApplyResources(Me.rbSortAbeceda, "rbSortAbeceda")
        Me.rbSortAbeceda.Checked = True
        Me.rbSortAbeceda.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSortAbeceda.Name = "rbSortAbeceda"
        Me.rbSortAbeceda.TabStop = True
        Me.rbSortAbeceda.UseVisualStyleBackColor = True
        '
        'rbSortPice_Hrana
        '
        resources.ApplyResources(Me.rbSortPice_Hrana, "rbSortPice_Hrana")
        Me.rbSortPice_Hrana.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSortPice_Hrana.Name = "rbSortPice_Hrana"
        Me.rbSortPice_Hrana.UseVisualStyleBackColor = True
        '
        'rbSortOdjel
        '
        resources.ApplyResources(Me.rbSortOdjel, "rbSortOdjel")
        Me.rbSortOdjel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSortOdjel.Name = "rbSortOdjel"
        Me.rbSortOdjel.UseVisualStyleBackColor = True
        '
        'rbUgo
        '
        resources.ApplyResources(Me.rbUgo, "rbUgo")
        Me.rbUgo.Checked = True
        Me.rbUgo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbUgo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbUgo.Name = "rbUgo"
        Me.rbUgo.TabStop = True
        Me.rbUgo.UseVisualStyleBackColor = True
        '
        'rbTrgovina
        '
        resources.ApplyResources(Me.rbTrgovina, "rbTrgovina")
        Me.rbTrgovina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbTrgovina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbTrgovina.Name = "rbTrgovina"
        Me.rbTrgovina.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NazivArtikla, Me.Zaliha, Me.IDOdjela, Me.NazivOdjela, Me.Hrana})
        Me.DataGridView1.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 30
        Me.DataGridView1.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'NazivArtikla
        '
        Me.NazivArtikla.DataPropertyName = "NazivArtikla"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.NullValue = Nothing
        Me.NazivArtikla.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.NazivArtikla, "NazivArtikla")
        Me.NazivArtikla.Name = "NazivArtikla"
        Me.NazivArtikla.ReadOnly = True
        Me.NazivArtikla.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Zaliha
        '
        Me.Zaliha.DataPropertyName = "Zaliha"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N3"
        DataGridViewCellStyle8.NullValue = "0"
        Me.Zaliha.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.Zaliha, "Zaliha")
        Me.Zaliha.Name = "Zaliha"
        Me.Zaliha.ReadOnly = True
        Me.Zaliha.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'IDOdjela
        '
        Me.IDOdjela.DataPropertyName = "IDOdjela"
        resources.ApplyResources(Me.IDOdjela, "IDOdjela")
        Me.IDOdjela.Name = "IDOdjela"
        Me.IDOdjela.ReadOnly = True
        '
        'NazivOdjela
        '
        Me.NazivOdjela.DataPropertyName = "NazivOdjela"
        resources.ApplyResources(Me.NazivOdjela, "NazivOdjela")
        Me.NazivOdjela.Name = "NazivOdjela"
        Me.NazivOdjela.ReadOnly = True
        '
        'Hrana
        '
        Me.Hrana.DataPropertyName = "Hrana"
        resources.ApplyResources(Me.Hrana, "Hrana")
        Me.Hrana.Name = "Hrana"
        Me.Hrana.ReadOnly = True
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
        'btnDatum
        '
        Me.btnDatum.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnDatum, "btnDatum")
        Me.btnDatum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDatum.Image = My.Resources.Resources.yellow_button_16x161
        Me.btnDatum.Name = "btnDatum"
        Me.btnDatum.UseVisualStyleBackColor = False
        '
        'btnIspis
        '
        Me.btnIspis.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIspis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIspis.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnIspis.Image = My.Resources.Resources.edit_script_32x32
        resources.ApplyResources(Me.btnIspis, "btnIspis")
        Me.btnIspis.Name = "btnIspis"
        Me.btnIspis.TabStop = False
        Me.btnIspis.UseVisualStyleBackColor = False
        '
        'lblSmartPosPlus
        '
        resources.ApplyResources(Me.lblSmartPosPlus, "lblSmartPosPlus")
        Me.lblSmartPosPlus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSmartPosPlus.Name = "lblSmartPosPlus"
        '
        'frmStanjeZaliha
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.lblSmartPosPlus)
        Me.Controls.Add(Me.btnIspis)
        Me.Controls.Add(Me.btnDatum)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.rbUgo)
        Me.Controls.Add(Me.rbTrgovina)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btnPrikaz)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.lblNazivDokumenta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmStanjeZaliha"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNazivDokumenta As System.Windows.Forms.Label
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents btnPrikaz As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbSortAbeceda As System.Windows.Forms.RadioButton
    Friend WithEvents rbSortPice_Hrana As System.Windows.Forms.RadioButton
    Friend WithEvents rbSortOdjel As System.Windows.Forms.RadioButton
    Friend WithEvents rbUgo As System.Windows.Forms.RadioButton
    Friend WithEvents rbTrgovina As System.Windows.Forms.RadioButton
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents NazivArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Zaliha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDOdjela As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivOdjela As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Hrana As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents btnDatum As System.Windows.Forms.Button
    Friend WithEvents btnIspis As System.Windows.Forms.Button
    Friend WithEvents lblSmartPosPlus As System.Windows.Forms.Label
End Class
