<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFindPLU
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFindPLU))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.Artikli1DataGridView = New System.Windows.Forms.DataGridView()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.lblPretragaNaziv = New System.Windows.Forms.Label()
        Me.btnOdaberi = New System.Windows.Forms.Button()
        Me.btnABC = New System.Windows.Forms.Button()
        Me.lblZaliha = New System.Windows.Forms.Label()
        Me.nudZalihaArtikla = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.lblPretragaEAN = New System.Windows.Forms.Label()
        Me.txtInputEAN = New System.Windows.Forms.TextBox()
        Me.lblPretragaSifra = New System.Windows.Forms.Label()
        Me.txtInputSifra = New System.Windows.Forms.TextBox()
        CType(Me.Artikli1DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudZalihaArtikla, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtInput
        '
        resources.ApplyResources(Me.txtInput, "txtInput")
        Me.txtInput.Name = "txtInput"
        '
        'btnDown
        '
        Me.btnDown.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.Image = My.Resources.down_32x32
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TabStop = False
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUp.Image = My.Resources.up_32x32
        resources.ApplyResources(Me.btnUp, "btnUp")
        Me.btnUp.Name = "btnUp"
        Me.btnUp.TabStop = False
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'Artikli1DataGridView
        '
        Me.Artikli1DataGridView.AllowUserToAddRows = False
        Me.Artikli1DataGridView.AllowUserToDeleteRows = False
        Me.Artikli1DataGridView.AllowUserToResizeColumns = False
        Me.Artikli1DataGridView.AllowUserToResizeRows = False
        Me.Artikli1DataGridView.BackgroundColor = System.Drawing.Color.Silver
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Artikli1DataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.Artikli1DataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Artikli1DataGridView.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Artikli1DataGridView.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.Artikli1DataGridView, "Artikli1DataGridView")
        Me.Artikli1DataGridView.MultiSelect = False
        Me.Artikli1DataGridView.Name = "Artikli1DataGridView"
        Me.Artikli1DataGridView.ReadOnly = True
        Me.Artikli1DataGridView.RowHeadersVisible = False
        Me.Artikli1DataGridView.RowTemplate.Height = 30
        Me.Artikli1DataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Artikli1DataGridView.TabStop = False
        '
        'btnOdustani
        '
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnOdustani.Image = My.Resources._stop
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.UseVisualStyleBackColor = True
        '
        'lblPretragaNaziv
        '
        resources.ApplyResources(Me.lblPretragaNaziv, "lblPretragaNaziv")
        Me.lblPretragaNaziv.BackColor = System.Drawing.Color.Transparent
        Me.lblPretragaNaziv.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblPretragaNaziv.Name = "lblPretragaNaziv"
        '
        'btnOdaberi
        '
        Me.btnOdaberi.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOdaberi, "btnOdaberi")
        Me.btnOdaberi.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnOdaberi.Image = My.Resources.ok
        Me.btnOdaberi.Name = "btnOdaberi"
        Me.btnOdaberi.UseVisualStyleBackColor = True
        '
        'btnABC
        '
        resources.ApplyResources(Me.btnABC, "btnABC")
        Me.btnABC.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnABC.Name = "btnABC"
        Me.btnABC.TabStop = False
        Me.btnABC.UseVisualStyleBackColor = False
        '
        'lblZaliha
        '
        resources.ApplyResources(Me.lblZaliha, "lblZaliha")
        Me.lblZaliha.BackColor = System.Drawing.Color.Transparent
        Me.lblZaliha.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblZaliha.Name = "lblZaliha"
        '
        'nudZalihaArtikla
        '
        Me.nudZalihaArtikla.DecimalPlaces = 3
        resources.ApplyResources(Me.nudZalihaArtikla, "nudZalihaArtikla")
        Me.nudZalihaArtikla.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudZalihaArtikla.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudZalihaArtikla.Name = "nudZalihaArtikla"
        Me.nudZalihaArtikla.ReadOnly = True
        Me.nudZalihaArtikla.TabStop = False
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.TabStop = False
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'lblPretragaEAN
        '
        resources.ApplyResources(Me.lblPretragaEAN, "lblPretragaEAN")
        Me.lblPretragaEAN.BackColor = System.Drawing.Color.Transparent
        Me.lblPretragaEAN.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblPretragaEAN.Name = "lblPretragaEAN"
        '
        'txtInputEAN
        '
        resources.ApplyResources(Me.txtInputEAN, "txtInputEAN")
        Me.txtInputEAN.Name = "txtInputEAN"
        '
        'lblPretragaSifra
        '
        resources.ApplyResources(Me.lblPretragaSifra, "lblPretragaSifra")
        Me.lblPretragaSifra.BackColor = System.Drawing.Color.Transparent
        Me.lblPretragaSifra.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblPretragaSifra.Name = "lblPretragaSifra"
        '
        'txtInputSifra
        '
        resources.ApplyResources(Me.txtInputSifra, "txtInputSifra")
        Me.txtInputSifra.Name = "txtInputSifra"
        '
        'frmFindPLU
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ControlBox = False
        Me.Controls.Add(Me.Artikli1DataGridView)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.lblPretragaSifra)
        Me.Controls.Add(Me.txtInputSifra)
        Me.Controls.Add(Me.lblPretragaEAN)
        Me.Controls.Add(Me.txtInputEAN)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.nudZalihaArtikla)
        Me.Controls.Add(Me.lblZaliha)
        Me.Controls.Add(Me.btnABC)
        Me.Controls.Add(Me.lblPretragaNaziv)
        Me.Controls.Add(Me.btnOdaberi)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.txtInput)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmFindPLU"
        CType(Me.Artikli1DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudZalihaArtikla, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Friend WithEvents Artikli1DataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents NazivDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sifra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnOdaberi As System.Windows.Forms.Button
    Friend WithEvents lblPretragaNaziv As System.Windows.Forms.Label
    Friend WithEvents btnABC As System.Windows.Forms.Button
    Friend WithEvents lblZaliha As System.Windows.Forms.Label
    Friend WithEvents nudZalihaArtikla As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblPretragaEAN As System.Windows.Forms.Label
    Friend WithEvents txtInputEAN As System.Windows.Forms.TextBox
    Friend WithEvents lblPretragaSifra As System.Windows.Forms.Label
    Friend WithEvents txtInputSifra As System.Windows.Forms.TextBox
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
End Class
