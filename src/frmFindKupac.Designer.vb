<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFindKupac
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFindKupac))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvKupci = New System.Windows.Forms.DataGridView()
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnTipkovnica = New System.Windows.Forms.Button()
        Me.btnNoviKupac = New System.Windows.Forms.Button()
        Me.btnIzmjenaKupca = New System.Windows.Forms.Button()
        Me.lblNaslov = New System.Windows.Forms.Label()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnOdaberi = New System.Windows.Forms.Button()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.chkDobavljac = New System.Windows.Forms.CheckBox()
        Me.chkKupac = New System.Windows.Forms.CheckBox()
        CType(Me.dgvKupci, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvKupci
        '
        Me.dgvKupci.AllowUserToAddRows = False
        Me.dgvKupci.AllowUserToDeleteRows = False
        Me.dgvKupci.AllowUserToResizeColumns = False
        Me.dgvKupci.AllowUserToResizeRows = False
        Me.dgvKupci.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvKupci.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvKupci.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvKupci.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvKupci.GridColor = System.Drawing.Color.LightSteelBlue
        resources.ApplyResources(Me.dgvKupci, "dgvKupci")
        Me.dgvKupci.MultiSelect = False
        Me.dgvKupci.Name = "dgvKupci"
        Me.dgvKupci.ReadOnly = True
        Me.dgvKupci.RowHeadersVisible = False
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dgvKupci.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvKupci.RowTemplate.Height = 38
        Me.dgvKupci.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvKupci.TabStop = False
        '
        'txtInput
        '
        resources.ApplyResources(Me.txtInput, "txtInput")
        Me.txtInput.Name = "txtInput"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'btnTipkovnica
        '
        Me.btnTipkovnica.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnTipkovnica, "btnTipkovnica")
        Me.btnTipkovnica.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnTipkovnica.Name = "btnTipkovnica"
        Me.btnTipkovnica.UseVisualStyleBackColor = False
        '
        'btnNoviKupac
        '
        Me.btnNoviKupac.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNoviKupac, "btnNoviKupac")
        Me.btnNoviKupac.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNoviKupac.Name = "btnNoviKupac"
        Me.btnNoviKupac.UseVisualStyleBackColor = False
        '
        'btnIzmjenaKupca
        '
        Me.btnIzmjenaKupca.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnIzmjenaKupca, "btnIzmjenaKupca")
        Me.btnIzmjenaKupca.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnIzmjenaKupca.Name = "btnIzmjenaKupca"
        Me.btnIzmjenaKupca.UseVisualStyleBackColor = False
        '
        'lblNaslov
        '
        resources.ApplyResources(Me.lblNaslov, "lblNaslov")
        Me.lblNaslov.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNaslov.Name = "lblNaslov"
        '
        'btnDown
        '
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.Image = My.Resources.down_32x32
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.Name = "btnDown"
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        Me.btnUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUp.Image = My.Resources.up_32x32
        resources.ApplyResources(Me.btnUp, "btnUp")
        Me.btnUp.Name = "btnUp"
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'btnOdaberi
        '
        Me.btnOdaberi.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOdaberi, "btnOdaberi")
        Me.btnOdaberi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdaberi.Image = My.Resources.ok_32
        Me.btnOdaberi.Name = "btnOdaberi"
        Me.btnOdaberi.UseVisualStyleBackColor = False
        '
        'btnOdustani
        '
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.Image = My.Resources.cancel_32
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'chkDobavljac
        '
        resources.ApplyResources(Me.chkDobavljac, "chkDobavljac")
        Me.chkDobavljac.ForeColor = System.Drawing.Color.White
        Me.chkDobavljac.Name = "chkDobavljac"
        Me.chkDobavljac.UseVisualStyleBackColor = True
        '
        'chkKupac
        '
        resources.ApplyResources(Me.chkKupac, "chkKupac")
        Me.chkKupac.ForeColor = System.Drawing.Color.White
        Me.chkKupac.Name = "chkKupac"
        Me.chkKupac.UseVisualStyleBackColor = True
        '
        'frmFindKupac
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.chkKupac)
        Me.Controls.Add(Me.chkDobavljac)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.lblNaslov)
        Me.Controls.Add(Me.dgvKupci)
        Me.Controls.Add(Me.btnIzmjenaKupca)
        Me.Controls.Add(Me.btnNoviKupac)
        Me.Controls.Add(Me.btnTipkovnica)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOdaberi)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.txtInput)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmFindKupac"
        Me.ShowInTaskbar = False
        CType(Me.dgvKupci, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvKupci As System.Windows.Forms.DataGridView
    Friend WithEvents btnOdaberi As System.Windows.Forms.Button
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnTipkovnica As System.Windows.Forms.Button
    Friend WithEvents btnNoviKupac As System.Windows.Forms.Button
    Friend WithEvents btnIzmjenaKupca As System.Windows.Forms.Button
    Friend WithEvents lblNaslov As System.Windows.Forms.Label
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents chkDobavljac As System.Windows.Forms.CheckBox
    Friend WithEvents chkKupac As System.Windows.Forms.CheckBox
End Class
