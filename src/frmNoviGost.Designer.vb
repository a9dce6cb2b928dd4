<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNoviGost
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
        Me.txtMB = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtOIB = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNaziv = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAdresa = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudPTT = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtGrad = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDrzava = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTel1 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtTel2 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtTel3 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.nudIDGosta = New System.Windows.Forms.NumericUpDown()
        Me.chkNoviGost = New System.Windows.Forms.CheckBox()
        Me.btnOdustani = New CButtonLib.CButton()
        Me.btnSpremi = New CButtonLib.CButton()
        Me.btnTipkovnica = New CButtonLib.CButton()
        CType(Me.nudPTT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDGosta, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.lblNaslov.Text = "GOST"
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
        Me.Label1.Text = "MB:"
        '
        'txtMB
        '
        Me.txtMB.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtMB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtMB.Location = New System.Drawing.Point(170, 55)
        Me.txtMB.Name = "txtMB"
        Me.txtMB.Size = New System.Drawing.Size(200, 26)
        Me.txtMB.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Location = New System.Drawing.Point(12, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 22)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "OIB:"
        '
        'txtOIB
        '
        Me.txtOIB.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtOIB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOIB.Location = New System.Drawing.Point(170, 89)
        Me.txtOIB.Name = "txtOIB"
        Me.txtOIB.Size = New System.Drawing.Size(200, 26)
        Me.txtOIB.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Location = New System.Drawing.Point(12, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 22)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Ime gosta:"
        '
        'txtNaziv
        '
        Me.txtNaziv.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtNaziv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNaziv.Location = New System.Drawing.Point(170, 123)
        Me.txtNaziv.Name = "txtNaziv"
        Me.txtNaziv.Size = New System.Drawing.Size(360, 26)
        Me.txtNaziv.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.Location = New System.Drawing.Point(12, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 22)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Adresa:"
        '
        'txtAdresa
        '
        Me.txtAdresa.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtAdresa.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAdresa.Location = New System.Drawing.Point(170, 157)
        Me.txtAdresa.Name = "txtAdresa"
        Me.txtAdresa.Size = New System.Drawing.Size(360, 26)
        Me.txtAdresa.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Location = New System.Drawing.Point(12, 194)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 22)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Poštanski broj:"
        '
        'nudPTT
        '
        Me.nudPTT.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.nudPTT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.nudPTT.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudPTT.Location = New System.Drawing.Point(170, 191)
        Me.nudPTT.Name = "nudPTT"
        Me.nudPTT.Size = New System.Drawing.Size(100, 26)
        Me.nudPTT.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label6.Location = New System.Drawing.Point(12, 228)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 22)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Grad:"
        '
        'txtGrad
        '
        Me.txtGrad.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtGrad.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtGrad.Location = New System.Drawing.Point(170, 225)
        Me.txtGrad.Name = "txtGrad"
        Me.txtGrad.Size = New System.Drawing.Size(360, 26)
        Me.txtGrad.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label7.Location = New System.Drawing.Point(12, 262)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(150, 22)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Država:"
        '
        'txtDrzava
        '
        Me.txtDrzava.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtDrzava.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDrzava.Location = New System.Drawing.Point(170, 259)
        Me.txtDrzava.Name = "txtDrzava"
        Me.txtDrzava.Size = New System.Drawing.Size(360, 26)
        Me.txtDrzava.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.Location = New System.Drawing.Point(12, 296)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(150, 22)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Telefon 1:"
        '
        'txtTel1
        '
        Me.txtTel1.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtTel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTel1.Location = New System.Drawing.Point(170, 293)
        Me.txtTel1.Name = "txtTel1"
        Me.txtTel1.Size = New System.Drawing.Size(200, 26)
        Me.txtTel1.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label9.Location = New System.Drawing.Point(12, 330)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(150, 22)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Telefon 2:"
        '
        'txtTel2
        '
        Me.txtTel2.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtTel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTel2.Location = New System.Drawing.Point(170, 327)
        Me.txtTel2.Name = "txtTel2"
        Me.txtTel2.Size = New System.Drawing.Size(200, 26)
        Me.txtTel2.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.Location = New System.Drawing.Point(12, 364)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(150, 22)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Telefon 3:"
        '
        'txtTel3
        '
        Me.txtTel3.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtTel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTel3.Location = New System.Drawing.Point(170, 361)
        Me.txtTel3.Name = "txtTel3"
        Me.txtTel3.Size = New System.Drawing.Size(200, 26)
        Me.txtTel3.TabIndex = 20
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label11.Location = New System.Drawing.Point(12, 398)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(150, 22)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "E-mail:"
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txtEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtEmail.Location = New System.Drawing.Point(170, 395)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(360, 26)
        Me.txtEmail.TabIndex = 22
        '
        'nudIDGosta
        '
        Me.nudIDGosta.Visible = False
        Me.nudIDGosta.Maximum = New Decimal(New Integer() {-1, 2147483647, 0, 0})
        Me.nudIDGosta.Location = New System.Drawing.Point(12, 429)
        Me.nudIDGosta.Name = "nudIDGosta"
        Me.nudIDGosta.Size = New System.Drawing.Size(10, 10)
        Me.nudIDGosta.TabIndex = 23
        '
        'chkNoviGost
        '
        Me.chkNoviGost.Visible = False
        Me.chkNoviGost.Location = New System.Drawing.Point(12, 429)
        Me.chkNoviGost.Name = "chkNoviGost"
        Me.chkNoviGost.Size = New System.Drawing.Size(10, 10)
        Me.chkNoviGost.TabIndex = 24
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
        Me.btnOdustani.TabIndex = 25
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
        Me.btnSpremi.TabIndex = 26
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
        Me.btnTipkovnica.TabIndex = 27
        Me.btnTipkovnica.Text = "ABC"
        '
        'frmNoviGost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(560, 509)
        Me.Controls.Add(Me.lblNaslov)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtMB)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtOIB)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtNaziv)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtAdresa)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.nudPTT)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtGrad)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtDrzava)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtTel1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtTel2)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtTel3)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.nudIDGosta)
        Me.Controls.Add(Me.chkNoviGost)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnSpremi)
        Me.Controls.Add(Me.btnTipkovnica)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNoviGost"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gost"
        CType(Me.nudPTT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDGosta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNaslov As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMB As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtOIB As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNaziv As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAdresa As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudPTT As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtGrad As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDrzava As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTel1 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtTel2 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtTel3 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents nudIDGosta As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkNoviGost As System.Windows.Forms.CheckBox
    Friend WithEvents btnOdustani As CButtonLib.CButton
    Friend WithEvents btnSpremi As CButtonLib.CButton
    Friend WithEvents btnTipkovnica As CButtonLib.CButton
End Class
