<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnosCijeneUsluga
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUnosCijeneUsluga))
        Me.lblNazivArtikla = New System.Windows.Forms.Label()
        Me.nudCijena = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnIzlaz = New System.Windows.Forms.Button()
        Me.btnPotvrda = New System.Windows.Forms.Button()
        Me.btnNUM = New System.Windows.Forms.Button()
        CType(Me.nudCijena, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNazivArtikla
        '
        Me.lblNazivArtikla.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblNazivArtikla, "lblNazivArtikla")
        Me.lblNazivArtikla.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNazivArtikla.Name = "lblNazivArtikla"
        '
        'nudCijena
        '
        Me.nudCijena.DecimalPlaces = 2
        resources.ApplyResources(Me.nudCijena, "nudCijena")
        Me.nudCijena.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudCijena.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudCijena.Name = "nudCijena"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label5.Name = "Label5"
        '
        'btnIzlaz
        '
        Me.btnIzlaz.BackColor = System.Drawing.Color.Transparent
        Me.btnIzlaz.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnIzlaz, "btnIzlaz")
        Me.btnIzlaz.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnIzlaz.Name = "btnIzlaz"
        Me.btnIzlaz.TabStop = False
        Me.btnIzlaz.UseVisualStyleBackColor = False
        '
        'btnPotvrda
        '
        Me.btnPotvrda.BackColor = System.Drawing.Color.Transparent
        Me.btnPotvrda.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPotvrda, "btnPotvrda")
        Me.btnPotvrda.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnPotvrda.Name = "btnPotvrda"
        Me.btnPotvrda.TabStop = False
        Me.btnPotvrda.UseVisualStyleBackColor = True
        '
        'btnNUM
        '
        resources.ApplyResources(Me.btnNUM, "btnNUM")
        Me.btnNUM.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnNUM.Name = "btnNUM"
        Me.btnNUM.TabStop = False
        Me.btnNUM.UseVisualStyleBackColor = True
        '
        'frmUnosCijeneUsluga
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ControlBox = False
        Me.Controls.Add(Me.btnNUM)
        Me.Controls.Add(Me.btnIzlaz)
        Me.Controls.Add(Me.btnPotvrda)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblNazivArtikla)
        Me.Controls.Add(Me.nudCijena)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUnosCijeneUsluga"
        CType(Me.nudCijena, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNazivArtikla As System.Windows.Forms.Label
    Friend WithEvents nudCijena As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnIzlaz As System.Windows.Forms.Button
    Friend WithEvents btnPotvrda As System.Windows.Forms.Button
    Friend WithEvents btnNUM As System.Windows.Forms.Button
End Class
