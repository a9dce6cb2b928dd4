<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOtvaranjeDana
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOtvaranjeDana))
        Me.lblArtikli = New System.Windows.Forms.Label()
        Me.prog1 = New System.Windows.Forms.ProgressBar()
        Me.dtpDatum = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblEsc = New System.Windows.Forms.Label()
        Me.lblF4 = New System.Windows.Forms.Label()
        Me.btnPripremi = New System.Windows.Forms.Button()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudForma = New System.Windows.Forms.NumericUpDown()
        CType(Me.nudForma, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblArtikli
        '
        resources.ApplyResources(Me.lblArtikli, "lblArtikli")
        Me.lblArtikli.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblArtikli.Name = "lblArtikli"
        '
        'prog1
        '
        resources.ApplyResources(Me.prog1, "prog1")
        Me.prog1.Name = "prog1"
        '
        'dtpDatum
        '
        Me.dtpDatum.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpDatum, "dtpDatum")
        Me.dtpDatum.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDatum.Name = "dtpDatum"
        Me.dtpDatum.Value = New Date(2008, 12, 3, 0, 0, 0, 0)
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'lblEsc
        '
        Me.lblEsc.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblEsc, "lblEsc")
        Me.lblEsc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEsc.Name = "lblEsc"
        '
        'lblF4
        '
        Me.lblF4.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblF4, "lblF4")
        Me.lblF4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblF4.Name = "lblF4"
        '
        'btnPripremi
        '
        Me.btnPripremi.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPripremi.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPripremi, "btnPripremi")
        Me.btnPripremi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPripremi.Image = Global.SmartPOS.My.Resources.Resources.ok
        Me.btnPripremi.Name = "btnPripremi"
        Me.btnPripremi.TabStop = False
        Me.btnPripremi.UseVisualStyleBackColor = False
        '
        'btnOdustani
        '
        Me.btnOdustani.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.Image = Global.SmartPOS.My.Resources.Resources._stop
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TabStop = False
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'nudForma
        '
        resources.ApplyResources(Me.nudForma, "nudForma")
        Me.nudForma.Name = "nudForma"
        Me.nudForma.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'frmOtvaranjeDana
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.nudForma)
        Me.Controls.Add(Me.lblArtikli)
        Me.Controls.Add(Me.lblEsc)
        Me.Controls.Add(Me.prog1)
        Me.Controls.Add(Me.dtpDatum)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblF4)
        Me.Controls.Add(Me.btnPripremi)
        Me.Controls.Add(Me.btnOdustani)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmOtvaranjeDana"
        CType(Me.nudForma, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dtpDatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnPripremi As System.Windows.Forms.Button
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblArtikli As System.Windows.Forms.Label
    Friend WithEvents prog1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblF4 As System.Windows.Forms.Label
    Friend WithEvents lblEsc As System.Windows.Forms.Label
    Friend WithEvents nudForma As System.Windows.Forms.NumericUpDown
End Class
