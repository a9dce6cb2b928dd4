<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZatvaranjeDana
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZatvaranjeDana))
        Me.lblEsc = New System.Windows.Forms.Label()
        Me.lblF4 = New System.Windows.Forms.Label()
        Me.btnZatvori = New System.Windows.Forms.Button()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.lblPoruka = New System.Windows.Forms.Label()
        Me.lblUserOtvaranja = New System.Windows.Forms.Label()
        Me.dtpVrijemeOtvaranja = New System.Windows.Forms.DateTimePicker()
        Me.nudBrojacZ = New System.Windows.Forms.NumericUpDown()
        Me.dtpDatumZ = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudForma = New System.Windows.Forms.NumericUpDown()
        CType(Me.nudBrojacZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudForma, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblEsc
        '
        resources.ApplyResources(Me.lblEsc, "lblEsc")
        Me.lblEsc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEsc.Name = "lblEsc"
        '
        'lblF4
        '
        resources.ApplyResources(Me.lblF4, "lblF4")
        Me.lblF4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblF4.Name = "lblF4"
        '
        'btnZatvori
        '
        Me.btnZatvori.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnZatvori.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnZatvori, "btnZatvori")
        Me.btnZatvori.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnZatvori.Image = My.Resources.Resources.ok_32
        Me.btnZatvori.Name = "btnZatvori"
        Me.btnZatvori.TabStop = False
        Me.btnZatvori.UseVisualStyleBackColor = False
        '
        'btnOdustani
        '
        Me.btnOdustani.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.Image = My.Resources.Resources.cancel_32
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TabStop = False
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'lblPoruka
        '
        Me.lblPoruka.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.lblPoruka, "lblPoruka")
        Me.lblPoruka.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPoruka.Name = "lblPoruka"
        '
        'lblUserOtvaranja
        '
        Me.lblUserOtvaranja.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.lblUserOtvaranja, "lblUserOtvaranja")
        Me.lblUserOtvaranja.Name = "lblUserOtvaranja"
        '
        'dtpVrijemeOtvaranja
        '
        Me.dtpVrijemeOtvaranja.Checked = False
        Me.dtpVrijemeOtvaranja.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpVrijemeOtvaranja, "dtpVrijemeOtvaranja")
        Me.dtpVrijemeOtvaranja.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpVrijemeOtvaranja.MaxDate = System.Windows.Forms.DateTimePicker.MaximumDateTime
        Me.dtpVrijemeOtvaranja.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.dtpVrijemeOtvaranja.Name = "dtpVrijemeOtvaranja"
        Me.dtpVrijemeOtvaranja.TabStop = False
        Me.dtpVrijemeOtvaranja.Value = New Date(2008, 12, 4, 18, 33, 13, 0)
        '
        'nudBrojacZ
        '
        resources.ApplyResources(Me.nudBrojacZ, "nudBrojacZ")
        Me.nudBrojacZ.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudBrojacZ.Name = "nudBrojacZ"
        Me.nudBrojacZ.TabStop = False
        '
        'dtpDatumZ
        '
        Me.dtpDatumZ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dtpDatumZ.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.dtpDatumZ, "dtpDatumZ")
        Me.dtpDatumZ.Name = "dtpDatumZ"
        Me.dtpDatumZ.TabStop = False
        Me.dtpDatumZ.Value = New Date(2008, 12, 4, 0, 0, 0, 0)
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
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
        'frmZatvaranjeDana
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.nudForma)
        Me.Controls.Add(Me.lblPoruka)
        Me.Controls.Add(Me.lblUserOtvaranja)
        Me.Controls.Add(Me.lblEsc)
        Me.Controls.Add(Me.dtpVrijemeOtvaranja)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudBrojacZ)
        Me.Controls.Add(Me.lblF4)
        Me.Controls.Add(Me.dtpDatumZ)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnZatvori)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmZatvaranjeDana"
        CType(Me.nudBrojacZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudForma, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnZatvori As System.Windows.Forms.Button
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents lblUserOtvaranja As System.Windows.Forms.Label
    Friend WithEvents dtpVrijemeOtvaranja As System.Windows.Forms.DateTimePicker
    Friend WithEvents nudBrojacZ As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtpDatumZ As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPoruka As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblF4 As System.Windows.Forms.Label
    Friend WithEvents lblEsc As System.Windows.Forms.Label
    Friend WithEvents nudForma As System.Windows.Forms.NumericUpDown

End Class
