<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopustTRG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPopustTRG))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbIznos = New System.Windows.Forms.RadioButton()
        Me.rbPostotak = New System.Windows.Forms.RadioButton()
        Me.nudPopust = New System.Windows.Forms.NumericUpDown()
        Me.lblNazivArtikla = New System.Windows.Forms.Label()
        Me.lblKolicina = New System.Windows.Forms.Label()
        Me.lblMPC = New System.Windows.Forms.Label()
        Me.lblIznos = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nudPopust1 = New System.Windows.Forms.NumericUpDown()
        Me.lblPopustZnak = New System.Windows.Forms.Label()
        Me.nudIDPartnera = New System.Windows.Forms.NumericUpDown()
        Me.nudRabatPartnera = New System.Windows.Forms.NumericUpDown()
        Me.btnIzlaz = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudPopust, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPopust1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDPartnera, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRabatPartnera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.rbIznos)
        Me.GroupBox1.Controls.Add(Me.rbPostotak)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'rbIznos
        '
        resources.ApplyResources(Me.rbIznos, "rbIznos")
        Me.rbIznos.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rbIznos.ForeColor = System.Drawing.Color.MidnightBlue
        Me.rbIznos.Name = "rbIznos"
        Me.rbIznos.UseVisualStyleBackColor = True
        '
        'rbPostotak
        '
        resources.ApplyResources(Me.rbPostotak, "rbPostotak")
        Me.rbPostotak.BackColor = System.Drawing.Color.WhiteSmoke
        Me.rbPostotak.ForeColor = System.Drawing.Color.MidnightBlue
        Me.rbPostotak.Name = "rbPostotak"
        Me.rbPostotak.UseVisualStyleBackColor = True
        '
        'nudPopust
        '
        Me.nudPopust.DecimalPlaces = 5
        resources.ApplyResources(Me.nudPopust, "nudPopust")
        Me.nudPopust.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudPopust.Name = "nudPopust"
        Me.nudPopust.TabStop = False
        '
        'lblNazivArtikla
        '
        Me.lblNazivArtikla.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblNazivArtikla, "lblNazivArtikla")
        Me.lblNazivArtikla.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNazivArtikla.Name = "lblNazivArtikla"
        '
        'lblKolicina
        '
        Me.lblKolicina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblKolicina, "lblKolicina")
        Me.lblKolicina.Name = "lblKolicina"
        '
        'lblMPC
        '
        Me.lblMPC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblMPC, "lblMPC")
        Me.lblMPC.Name = "lblMPC"
        '
        'lblIznos
        '
        Me.lblIznos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblIznos, "lblIznos")
        Me.lblIznos.Name = "lblIznos"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label6.Name = "Label6"
        '
        'nudPopust1
        '
        Me.nudPopust1.DecimalPlaces = 5
        resources.ApplyResources(Me.nudPopust1, "nudPopust1")
        Me.nudPopust1.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudPopust1.Maximum = New Decimal(New Integer() {1316134911, 2328, 0, 0})
        Me.nudPopust1.Minimum = New Decimal(New Integer() {1316134911, 2328, 0, -2147483648})
        Me.nudPopust1.Name = "nudPopust1"
        Me.nudPopust1.TabStop = False
        '
        'lblPopustZnak
        '
        resources.ApplyResources(Me.lblPopustZnak, "lblPopustZnak")
        Me.lblPopustZnak.BackColor = System.Drawing.Color.Transparent
        Me.lblPopustZnak.Name = "lblPopustZnak"
        '
        'nudIDPartnera
        '
        resources.ApplyResources(Me.nudIDPartnera, "nudIDPartnera")
        Me.nudIDPartnera.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudIDPartnera.Name = "nudIDPartnera"
        Me.nudIDPartnera.TabStop = False
        '
        'nudRabatPartnera
        '
        Me.nudRabatPartnera.DecimalPlaces = 2
        resources.ApplyResources(Me.nudRabatPartnera, "nudRabatPartnera")
        Me.nudRabatPartnera.Maximum = New Decimal(New Integer() {-1486618625, 232830643, 0, 0})
        Me.nudRabatPartnera.Minimum = New Decimal(New Integer() {-1486618625, 232830643, 0, -2147483648})
        Me.nudRabatPartnera.Name = "nudRabatPartnera"
        Me.nudRabatPartnera.TabStop = False
        '
        'btnIzlaz
        '
        resources.ApplyResources(Me.btnIzlaz, "btnIzlaz")
        Me.btnIzlaz.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnIzlaz.Name = "btnIzlaz"
        Me.btnIzlaz.TabStop = False
        Me.btnIzlaz.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button2.Name = "Button2"
        Me.Button2.TabStop = False
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button10
        '
        resources.ApplyResources(Me.Button10, "Button10")
        Me.Button10.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button10.Name = "Button10"
        Me.Button10.TabStop = False
        Me.Button10.UseVisualStyleBackColor = True
        '
        'frmPopustTRG
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ControlBox = False
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.btnIzlaz)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.nudRabatPartnera)
        Me.Controls.Add(Me.nudIDPartnera)
        Me.Controls.Add(Me.lblPopustZnak)
        Me.Controls.Add(Me.nudPopust1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblIznos)
        Me.Controls.Add(Me.lblMPC)
        Me.Controls.Add(Me.lblKolicina)
        Me.Controls.Add(Me.lblNazivArtikla)
        Me.Controls.Add(Me.nudPopust)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPopustTRG"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.nudPopust, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPopust1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDPartnera, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRabatPartnera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents rbIznos As RadioButton
    Friend WithEvents rbPostotak As RadioButton
    Friend WithEvents nudPopust As NumericUpDown
    Friend WithEvents lblNazivArtikla As Label
    Friend WithEvents lblKolicina As Label
    Friend WithEvents lblMPC As Label
    Friend WithEvents lblIznos As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents nudPopust1 As NumericUpDown
    Friend WithEvents lblPopustZnak As Label
    Friend WithEvents nudIDPartnera As NumericUpDown
    Friend WithEvents nudRabatPartnera As NumericUpDown
    Friend WithEvents btnIzlaz As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button10 As Button
End Class
