<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNoviAdresarDostava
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
        Me.txtTelefon = New System.Windows.Forms.TextBox()
        Me.btnTelefon = New CButtonLib.CButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNaziv = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAdresa = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtGrad = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtKontaktOsoba = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtOIB = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtOdjel = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtKat = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtNapomena1 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtNapomena2 = New System.Windows.Forms.TextBox()
        Me.nudID = New System.Windows.Forms.NumericUpDown()
        Me.nudID2 = New System.Windows.Forms.NumericUpDown()
        Me.btnOdustani = New CButtonLib.CButton()
        Me.btnSpremi = New CButtonLib.CButton()
        Me.btnTipkovnica = New CButtonLib.CButton()
        CType(Me.nudID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudID2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNaslov
        '
        Me.lblNaslov.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNaslov.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblNaslov.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNaslov.Location = New System.Drawing.Point(12, 12)
        Me.lblNaslov.Name = "lblNaslov"
        Me.lblNaslov.Size = New System.Drawing.Size(536, 30)
        Me.lblNaslov.TabIndex = 0
        Me.lblNaslov.Text = "ADRESA DOSTAVE"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Location = New System.Drawing.Point(12, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 22)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Broj telefona:"
        '
        'txtTelefon
        '
        Me.txtTelefon.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtTelefon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTelefon.Location = New System.Drawing.Point(170, 55)
        Me.txtTelefon.Name = "txtTelefon"
        Me.txtTelefon.Size = New System.Drawing.Size(250, 26)
        Me.txtTelefon.TabIndex = 2
        '
        'btnTelefon
        '
        Me.btnTelefon.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnTelefon.ColorFillSolid = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnTelefon.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btnTelefon.Corners.All = CType(10, Short)
        Me.btnTelefon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTelefon.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnTelefon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnTelefon.Location = New System.Drawing.Point(430, 52)
        Me.btnTelefon.Name = "btnTelefon"
        Me.btnTelefon.Size = New System.Drawing.Size(110, 32)
        Me.btnTelefon.TabIndex = 3
        Me.btnTelefon.Text = "TEL"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Location = New System.Drawing.Point(12, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 22)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Naziv:"
        '
        'txtNaziv
        '
        Me.txtNaziv.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtNaziv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNaziv.Location = New System.Drawing.Point(170, 89)
        Me.txtNaziv.Name = "txtNaziv"
        Me.txtNaziv.Size = New System.Drawing.Size(360, 26)
        Me.txtNaziv.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Location = New System.Drawing.Point(12, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 22)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Adresa:"
        '
        'txtAdresa
        '
        Me.txtAdresa.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtAdresa.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAdresa.Location = New System.Drawing.Point(170, 123)
        Me.txtAdresa.Name = "txtAdresa"
        Me.txtAdresa.Size = New System.Drawing.Size(360, 26)
        Me.txtAdresa.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.Location = New System.Drawing.Point(12, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 22)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Grad:"
        '
        'txtGrad
        '
        Me.txtGrad.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtGrad.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtGrad.Location = New System.Drawing.Point(170, 157)
        Me.txtGrad.Name = "txtGrad"
        Me.txtGrad.Size = New System.Drawing.Size(360, 26)
        Me.txtGrad.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Location = New System.Drawing.Point(12, 194)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 22)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Kontakt osoba:"
        '
        'txtKontaktOsoba
        '
        Me.txtKontaktOsoba.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtKontaktOsoba.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKontaktOsoba.Location = New System.Drawing.Point(170, 191)
        Me.txtKontaktOsoba.Name = "txtKontaktOsoba"
        Me.txtKontaktOsoba.Size = New System.Drawing.Size(360, 26)
        Me.txtKontaktOsoba.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label6.Location = New System.Drawing.Point(12, 228)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 22)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "OIB:"
        '
        'txtOIB
        '
        Me.txtOIB.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtOIB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOIB.Location = New System.Drawing.Point(170, 225)
        Me.txtOIB.Name = "txtOIB"
        Me.txtOIB.Size = New System.Drawing.Size(250, 26)
        Me.txtOIB.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label7.Location = New System.Drawing.Point(12, 262)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(150, 22)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "E-mail:"
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtEmail.Location = New System.Drawing.Point(170, 259)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(360, 26)
        Me.txtEmail.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.Location = New System.Drawing.Point(12, 296)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(150, 22)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Odjel:"
        '
        'txtOdjel
        '
        Me.txtOdjel.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtOdjel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOdjel.Location = New System.Drawing.Point(170, 293)
        Me.txtOdjel.Name = "txtOdjel"
        Me.txtOdjel.Size = New System.Drawing.Size(360, 26)
        Me.txtOdjel.TabIndex = 17
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label9.Location = New System.Drawing.Point(12, 330)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(150, 22)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Kat:"
        '
        'txtKat
        '
        Me.txtKat.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtKat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKat.Location = New System.Drawing.Point(170, 327)
        Me.txtKat.Name = "txtKat"
        Me.txtKat.Size = New System.Drawing.Size(360, 26)
        Me.txtKat.TabIndex = 19
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.Location = New System.Drawing.Point(12, 364)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(150, 22)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Napomena 1:"
        '
        'txtNapomena1
        '
        Me.txtNapomena1.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtNapomena1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNapomena1.Location = New System.Drawing.Point(170, 361)
        Me.txtNapomena1.Name = "txtNapomena1"
        Me.txtNapomena1.Size = New System.Drawing.Size(360, 26)
        Me.txtNapomena1.TabIndex = 21
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label11.Location = New System.Drawing.Point(12, 398)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(150, 22)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "Napomena 2:"
        '
        'txtNapomena2
        '
        Me.txtNapomena2.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtNapomena2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNapomena2.Location = New System.Drawing.Point(170, 395)
        Me.txtNapomena2.Name = "txtNapomena2"
        Me.txtNapomena2.Size = New System.Drawing.Size(360, 26)
        Me.txtNapomena2.TabIndex = 23
        '
        'nudID
        '
        Me.nudID.Visible = False
        Me.nudID.Maximum = New Decimal(New Integer() {-1, 2147483647, 0, 0})
        Me.nudID.Location = New System.Drawing.Point(12, 429)
        Me.nudID.Name = "nudID"
        Me.nudID.Size = New System.Drawing.Size(10, 10)
        Me.nudID.TabIndex = 24
        '
        'nudID2
        '
        Me.nudID2.Visible = False
        Me.nudID2.Maximum = New Decimal(New Integer() {-1, 2147483647, 0, 0})
        Me.nudID2.Location = New System.Drawing.Point(12, 429)
        Me.nudID2.Name = "nudID2"
        Me.nudID2.Size = New System.Drawing.Size(10, 10)
        Me.nudID2.TabIndex = 25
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
        Me.btnOdustani.Location = New System.Drawing.Point(418, 439)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.Size = New System.Drawing.Size(120, 56)
        Me.btnOdustani.TabIndex = 26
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
        Me.btnSpremi.Location = New System.Drawing.Point(288, 439)
        Me.btnSpremi.Name = "btnSpremi"
        Me.btnSpremi.Size = New System.Drawing.Size(120, 56)
        Me.btnSpremi.TabIndex = 27
        Me.btnSpremi.Text = "SPREMI"
        '
        'btnTipkovnica
        '
        Me.btnTipkovnica.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnTipkovnica.ColorFillSolid = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnTipkovnica.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btnTipkovnica.Corners.All = CType(10, Short)
        Me.btnTipkovnica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTipkovnica.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnTipkovnica.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnTipkovnica.Location = New System.Drawing.Point(158, 439)
        Me.btnTipkovnica.Name = "btnTipkovnica"
        Me.btnTipkovnica.Size = New System.Drawing.Size(120, 56)
        Me.btnTipkovnica.TabIndex = 28
        Me.btnTipkovnica.Text = "ABC"
        '
        'frmNoviAdresarDostava
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(560, 509)
        Me.Controls.Add(Me.lblNaslov)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTelefon)
        Me.Controls.Add(Me.btnTelefon)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNaziv)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtAdresa)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtGrad)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtKontaktOsoba)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtOIB)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtOdjel)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtKat)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtNapomena1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtNapomena2)
        Me.Controls.Add(Me.nudID)
        Me.Controls.Add(Me.nudID2)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnSpremi)
        Me.Controls.Add(Me.btnTipkovnica)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNoviAdresarDostava"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Adresa dostave"
        CType(Me.nudID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudID2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNaslov As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTelefon As System.Windows.Forms.TextBox
    Friend WithEvents btnTelefon As CButtonLib.CButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNaziv As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAdresa As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtGrad As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtKontaktOsoba As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtOIB As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtOdjel As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtKat As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtNapomena1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtNapomena2 As System.Windows.Forms.TextBox
    Friend WithEvents nudID As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudID2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOdustani As CButtonLib.CButton
    Friend WithEvents btnSpremi As CButtonLib.CButton
    Friend WithEvents btnTipkovnica As CButtonLib.CButton
End Class
