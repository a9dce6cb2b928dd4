<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArtikliOpcije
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArtikliOpcije))
        Me.chkObvezneOpcije = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.txtOpcija5 = New System.Windows.Forms.TextBox()
        Me.btnOpcije5 = New System.Windows.Forms.Button()
        Me.nudOpcija5 = New System.Windows.Forms.NumericUpDown()
        Me.txtOpcija4 = New System.Windows.Forms.TextBox()
        Me.btnOpcije4 = New System.Windows.Forms.Button()
        Me.nudOpcija4 = New System.Windows.Forms.NumericUpDown()
        Me.txtOpcija3 = New System.Windows.Forms.TextBox()
        Me.btnOpcije3 = New System.Windows.Forms.Button()
        Me.nudOpcija3 = New System.Windows.Forms.NumericUpDown()
        Me.txtOpcija2 = New System.Windows.Forms.TextBox()
        Me.btnOpcije2 = New System.Windows.Forms.Button()
        Me.nudOpcija2 = New System.Windows.Forms.NumericUpDown()
        Me.txtOpcija1 = New System.Windows.Forms.TextBox()
        Me.btnOpcije1 = New System.Windows.Forms.Button()
        Me.nudOpcija1 = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.btnOdaberi = New System.Windows.Forms.Button()
        Me.GroupBox8.SuspendLayout()
        CType(Me.nudOpcija5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOpcija4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOpcija3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOpcija2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOpcija1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkObvezneOpcije
        '
        resources.ApplyResources(Me.chkObvezneOpcije, "chkObvezneOpcije")
        Me.chkObvezneOpcije.Checked = True
        Me.chkObvezneOpcije.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkObvezneOpcije.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.chkObvezneOpcije.Name = "chkObvezneOpcije"
        Me.chkObvezneOpcije.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox8.Controls.Add(Me.txtOpcija5)
        Me.GroupBox8.Controls.Add(Me.btnOpcije5)
        Me.GroupBox8.Controls.Add(Me.nudOpcija5)
        Me.GroupBox8.Controls.Add(Me.txtOpcija4)
        Me.GroupBox8.Controls.Add(Me.btnOpcije4)
        Me.GroupBox8.Controls.Add(Me.nudOpcija4)
        Me.GroupBox8.Controls.Add(Me.txtOpcija3)
        Me.GroupBox8.Controls.Add(Me.btnOpcije3)
        Me.GroupBox8.Controls.Add(Me.nudOpcija3)
        Me.GroupBox8.Controls.Add(Me.txtOpcija2)
        Me.GroupBox8.Controls.Add(Me.btnOpcije2)
        Me.GroupBox8.Controls.Add(Me.nudOpcija2)
        Me.GroupBox8.Controls.Add(Me.txtOpcija1)
        Me.GroupBox8.Controls.Add(Me.btnOpcije1)
        Me.GroupBox8.Controls.Add(Me.nudOpcija1)
        Me.GroupBox8.Controls.Add(Me.Label19)
        Me.GroupBox8.Controls.Add(Me.Label20)
        Me.GroupBox8.Controls.Add(Me.Label21)
        Me.GroupBox8.Controls.Add(Me.Label22)
        Me.GroupBox8.Controls.Add(Me.Label23)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'txtOpcija5
        '
        Me.txtOpcija5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.txtOpcija5, "txtOpcija5")
        Me.txtOpcija5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOpcija5.Name = "txtOpcija5"
        Me.txtOpcija5.ReadOnly = True
        Me.txtOpcija5.TabStop = False
        '
        'btnOpcije5
        '
        Me.btnOpcije5.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOpcije5.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOpcije5, "btnOpcije5")
        Me.btnOpcije5.Name = "btnOpcije5"
        Me.btnOpcije5.TabStop = False
        Me.btnOpcije5.UseVisualStyleBackColor = True
        '
        'nudOpcija5
        '
        resources.ApplyResources(Me.nudOpcija5, "nudOpcija5")
        Me.nudOpcija5.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudOpcija5.Name = "nudOpcija5"
        '
        'txtOpcija4
        '
        Me.txtOpcija4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.txtOpcija4, "txtOpcija4")
        Me.txtOpcija4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOpcija4.Name = "txtOpcija4"
        Me.txtOpcija4.ReadOnly = True
        Me.txtOpcija4.TabStop = False
        '
        'btnOpcije4
        '
        Me.btnOpcije4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOpcije4.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOpcije4, "btnOpcije4")
        Me.btnOpcije4.Name = "btnOpcije4"
        Me.btnOpcije4.TabStop = False
        Me.btnOpcije4.UseVisualStyleBackColor = True
        '
        'nudOpcija4
        '
        resources.ApplyResources(Me.nudOpcija4, "nudOpcija4")
        Me.nudOpcija4.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudOpcija4.Name = "nudOpcija4"
        '
        'txtOpcija3
        '
        Me.txtOpcija3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.txtOpcija3, "txtOpcija3")
        Me.txtOpcija3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOpcija3.Name = "txtOpcija3"
        Me.txtOpcija3.ReadOnly = True
        Me.txtOpcija3.TabStop = False
        '
        'btnOpcije3
        '
        Me.btnOpcije3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOpcije3.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOpcije3, "btnOpcije3")
        Me.btnOpcije3.Name = "btnOpcije3"
        Me.btnOpcije3.TabStop = False
        Me.btnOpcije3.UseVisualStyleBackColor = True
        '
        'nudOpcija3
        '
        resources.ApplyResources(Me.nudOpcija3, "nudOpcija3")
        Me.nudOpcija3.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudOpcija3.Name = "nudOpcija3"
        '
        'txtOpcija2
        '
        Me.txtOpcija2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.txtOpcija2, "txtOpcija2")
        Me.txtOpcija2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOpcija2.Name = "txtOpcija2"
        Me.txtOpcija2.ReadOnly = True
        Me.txtOpcija2.TabStop = False
        '
        'btnOpcije2
        '
        Me.btnOpcije2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOpcije2.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOpcije2, "btnOpcije2")
        Me.btnOpcije2.Name = "btnOpcije2"
        Me.btnOpcije2.TabStop = False
        Me.btnOpcije2.UseVisualStyleBackColor = True
        '
        'nudOpcija2
        '
        resources.ApplyResources(Me.nudOpcija2, "nudOpcija2")
        Me.nudOpcija2.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudOpcija2.Name = "nudOpcija2"
        '
        'txtOpcija1
        '
        Me.txtOpcija1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.txtOpcija1, "txtOpcija1")
        Me.txtOpcija1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOpcija1.Name = "txtOpcija1"
        Me.txtOpcija1.ReadOnly = True
        Me.txtOpcija1.TabStop = False
        '
        'btnOpcije1
        '
        Me.btnOpcije1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOpcije1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpcije1.Image = My.Resources.Resources.search_16x16
        resources.ApplyResources(Me.btnOpcije1, "btnOpcije1")
        Me.btnOpcije1.Name = "btnOpcije1"
        Me.btnOpcije1.TabStop = False
        Me.btnOpcije1.UseVisualStyleBackColor = True
        '
        'nudOpcija1
        '
        resources.ApplyResources(Me.nudOpcija1, "nudOpcija1")
        Me.nudOpcija1.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudOpcija1.Name = "nudOpcija1"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Name = "Label19"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Name = "Label20"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Name = "Label21"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Name = "Label22"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Name = "Label23"
        '
        'btnOdustani
        '
        Me.btnOdustani.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.Image = My.Resources.Resources.delete2
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TabStop = False
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'btnOdaberi
        '
        Me.btnOdaberi.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdaberi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdaberi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdaberi.Image = My.Resources.Resources.ok2
        resources.ApplyResources(Me.btnOdaberi, "btnOdaberi")
        Me.btnOdaberi.Name = "btnOdaberi"
        Me.btnOdaberi.UseVisualStyleBackColor = False
        '
        'frmArtikliOpcije
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOdaberi)
        Me.Controls.Add(Me.chkObvezneOpcije)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.btnOdustani)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmArtikliOpcije"
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.nudOpcija5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOpcija4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOpcija3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOpcija2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOpcija1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents chkObvezneOpcije As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents txtOpcija5 As System.Windows.Forms.TextBox
    Friend WithEvents btnOpcije5 As System.Windows.Forms.Button
    Friend WithEvents nudOpcija5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtOpcija4 As System.Windows.Forms.TextBox
    Friend WithEvents btnOpcije4 As System.Windows.Forms.Button
    Friend WithEvents nudOpcija4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtOpcija3 As System.Windows.Forms.TextBox
    Friend WithEvents btnOpcije3 As System.Windows.Forms.Button
    Friend WithEvents nudOpcija3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtOpcija2 As System.Windows.Forms.TextBox
    Friend WithEvents btnOpcije2 As System.Windows.Forms.Button
    Friend WithEvents nudOpcija2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtOpcija1 As System.Windows.Forms.TextBox
    Friend WithEvents btnOpcije1 As System.Windows.Forms.Button
    Friend WithEvents nudOpcija1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents btnOdaberi As System.Windows.Forms.Button
End Class
