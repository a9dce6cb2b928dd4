<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdresarR1Evidencijski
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
        Me.lblNaslov = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblRacun = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblKupac = New System.Windows.Forms.Label()
        Me.btnKupac = New CButtonLib.CButton()
        Me.chkIspisi = New System.Windows.Forms.CheckBox()
        Me.nudIDRacuna = New System.Windows.Forms.NumericUpDown()
        Me.btnOdustani = New CButtonLib.CButton()
        Me.btnSpremi = New CButtonLib.CButton()
        CType(Me.nudIDRacuna, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNaslov
        '
        Me.lblNaslov.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNaslov.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblNaslov.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNaslov.Location = New System.Drawing.Point(12, 12)
        Me.lblNaslov.Name = "lblNaslov"
        Me.lblNaslov.Size = New System.Drawing.Size(516, 30)
        Me.lblNaslov.TabIndex = 0
        Me.lblNaslov.Text = "R1 RAČUN"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Location = New System.Drawing.Point(12, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 22)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Račun:"
        '
        'lblRacun
        '
        Me.lblRacun.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRacun.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblRacun.Location = New System.Drawing.Point(120, 55)
        Me.lblRacun.Name = "lblRacun"
        Me.lblRacun.Size = New System.Drawing.Size(408, 22)
        Me.lblRacun.TabIndex = 2
        Me.lblRacun.Text = ""
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Location = New System.Drawing.Point(12, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 22)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Kupac:"
        '
        'lblKupac
        '
        Me.lblKupac.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblKupac.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblKupac.Location = New System.Drawing.Point(120, 90)
        Me.lblKupac.Name = "lblKupac"
        Me.lblKupac.Size = New System.Drawing.Size(408, 44)
        Me.lblKupac.TabIndex = 4
        Me.lblKupac.Text = ""
        '
        'btnKupac
        '
        Me.btnKupac.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnKupac.ColorFillSolid = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnKupac.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btnKupac.Corners.All = CType(10, Short)
        Me.btnKupac.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnKupac.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnKupac.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnKupac.Location = New System.Drawing.Point(120, 140)
        Me.btnKupac.Name = "btnKupac"
        Me.btnKupac.Size = New System.Drawing.Size(180, 50)
        Me.btnKupac.TabIndex = 5
        Me.btnKupac.Text = "ODABIR KUPCA"
        '
        'chkIspisi
        '
        Me.chkIspisi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkIspisi.Checked = True
        Me.chkIspisi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIspisi.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.chkIspisi.Location = New System.Drawing.Point(320, 150)
        Me.chkIspisi.Name = "chkIspisi"
        Me.chkIspisi.Size = New System.Drawing.Size(208, 30)
        Me.chkIspisi.TabIndex = 6
        Me.chkIspisi.Text = "Ispis R1 računa"
        '
        'nudIDRacuna
        '
        Me.nudIDRacuna.Visible = False
        Me.nudIDRacuna.Maximum = New Decimal(New Integer() {-1, 2147483647, 0, 0})
        Me.nudIDRacuna.Location = New System.Drawing.Point(12, 200)
        Me.nudIDRacuna.Name = "nudIDRacuna"
        Me.nudIDRacuna.Size = New System.Drawing.Size(10, 10)
        Me.nudIDRacuna.TabIndex = 7
        '
        'btnOdustani
        '
        Me.btnOdustani.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnOdustani.ColorFillSolid = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btnOdustani.Corners.All = CType(10, Short)
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.Location = New System.Drawing.Point(408, 204)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.Size = New System.Drawing.Size(120, 56)
        Me.btnOdustani.TabIndex = 8
        Me.btnOdustani.Text = "ODUSTANI"
        '
        'btnSpremi
        '
        Me.btnSpremi.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnSpremi.ColorFillSolid = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSpremi.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btnSpremi.Corners.All = CType(10, Short)
        Me.btnSpremi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSpremi.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnSpremi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSpremi.Location = New System.Drawing.Point(278, 204)
        Me.btnSpremi.Name = "btnSpremi"
        Me.btnSpremi.Size = New System.Drawing.Size(120, 56)
        Me.btnSpremi.TabIndex = 9
        Me.btnSpremi.Text = "SPREMI"
        '
        'frmAdresarR1Evidencijski
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(540, 272)
        Me.Controls.Add(Me.lblNaslov)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblRacun)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblKupac)
        Me.Controls.Add(Me.btnKupac)
        Me.Controls.Add(Me.chkIspisi)
        Me.Controls.Add(Me.nudIDRacuna)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnSpremi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdresarR1Evidencijski"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "R1 račun"
        CType(Me.nudIDRacuna, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNaslov As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblRacun As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblKupac As System.Windows.Forms.Label
    Friend WithEvents btnKupac As CButtonLib.CButton
    Friend WithEvents chkIspisi As System.Windows.Forms.CheckBox
    Friend WithEvents nudIDRacuna As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOdustani As CButtonLib.CButton
    Friend WithEvents btnSpremi As CButtonLib.CButton
End Class
