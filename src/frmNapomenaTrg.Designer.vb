<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNapomenaTrg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNapomenaTrg))
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtNapomena = New System.Windows.Forms.TextBox()
        Me.nudIDRacuna = New System.Windows.Forms.NumericUpDown()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.nudBrStavke = New System.Windows.Forms.NumericUpDown()
        Me.chkOtvoreniOpis = New System.Windows.Forms.CheckBox()
        Me.lblTekst = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudIDRacuna, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBrStavke, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOdustani
        '
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.Image = My.Resources.Resources.delete2
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TabStop = False
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOK.Image = My.Resources.Resources.ok2
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabStop = False
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtNapomena)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'txtNapomena
        '
        resources.ApplyResources(Me.txtNapomena, "txtNapomena")
        Me.txtNapomena.Name = "txtNapomena"
        '
        'nudIDRacuna
        '
        resources.ApplyResources(Me.nudIDRacuna, "nudIDRacuna")
        Me.nudIDRacuna.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIDRacuna.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudIDRacuna.Name = "nudIDRacuna"
        '
        'Button10
        '
        Me.Button10.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button10, "Button10")
        Me.Button10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button10.Name = "Button10"
        Me.Button10.TabStop = False
        Me.Button10.UseVisualStyleBackColor = False
        '
        'nudBrStavke
        '
        resources.ApplyResources(Me.nudBrStavke, "nudBrStavke")
        Me.nudBrStavke.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudBrStavke.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudBrStavke.Name = "nudBrStavke"
        '
        'chkOtvoreniOpis
        '
        resources.ApplyResources(Me.chkOtvoreniOpis, "chkOtvoreniOpis")
        Me.chkOtvoreniOpis.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkOtvoreniOpis.Name = "chkOtvoreniOpis"
        Me.chkOtvoreniOpis.UseVisualStyleBackColor = True
        '
        'lblTekst
        '
        resources.ApplyResources(Me.lblTekst, "lblTekst")
        Me.lblTekst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTekst.Name = "lblTekst"
        '
        'frmNapomenaTrg
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.lblTekst)
        Me.Controls.Add(Me.chkOtvoreniOpis)
        Me.Controls.Add(Me.nudBrStavke)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.nudIDRacuna)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmNapomenaTrg"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudIDRacuna, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBrStavke, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNapomena As System.Windows.Forms.TextBox
    Friend WithEvents nudIDRacuna As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents nudBrStavke As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkOtvoreniOpis As System.Windows.Forms.CheckBox
    Friend WithEvents lblTekst As System.Windows.Forms.Label
End Class
