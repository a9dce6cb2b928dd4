<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_postavi_prepaid
    Inherits DevExpress.XtraEditors.XtraForm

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
        Me.nudBrKaseInt = New System.Windows.Forms.NumericUpDown()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.chkNovaUplataIsplata = New System.Windows.Forms.CheckBox()
        Me.chkFiskIsplate = New System.Windows.Forms.CheckBox()
        Me.chkFiskUplate = New System.Windows.Forms.CheckBox()
        Me.chkUplateIsplate = New System.Windows.Forms.CheckBox()
        Me.btn_postavi_sve = New DevExpress.XtraEditors.SimpleButton()
        Me.chkPrepaid = New System.Windows.Forms.CheckBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txtPrepaidTerminalID = New System.Windows.Forms.TextBox()
        Me.btn_odustani = New DevExpress.XtraEditors.SimpleButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rb_prepaid_ostalo = New System.Windows.Forms.RadioButton()
        Me.rb_smart_prepaid = New System.Windows.Forms.RadioButton()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtPrepaidURLPwd = New System.Windows.Forms.TextBox()
        Me.txtPrepaidURLUser = New System.Windows.Forms.TextBox()
        Me.txtPrepaidURL = New System.Windows.Forms.TextBox()
        Me.gb_url = New System.Windows.Forms.GroupBox()
        CType(Me.nudBrKaseInt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.gb_url.SuspendLayout()
        Me.SuspendLayout()
        '
        'nudBrKaseInt
        '
        Me.nudBrKaseInt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.nudBrKaseInt.Location = New System.Drawing.Point(107, 18)
        Me.nudBrKaseInt.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudBrKaseInt.Name = "nudBrKaseInt"
        Me.nudBrKaseInt.Size = New System.Drawing.Size(62, 21)
        Me.nudBrKaseInt.TabIndex = 0
        Me.nudBrKaseInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label86.Location = New System.Drawing.Point(12, 22)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(92, 13)
        Me.Label86.TabIndex = 10
        Me.Label86.Text = "Broj interne kase:"
        '
        'chkNovaUplataIsplata
        '
        Me.chkNovaUplataIsplata.AutoSize = True
        Me.chkNovaUplataIsplata.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkNovaUplataIsplata.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkNovaUplataIsplata.Location = New System.Drawing.Point(12, 117)
        Me.chkNovaUplataIsplata.Name = "chkNovaUplataIsplata"
        Me.chkNovaUplataIsplata.Size = New System.Drawing.Size(241, 17)
        Me.chkNovaUplataIsplata.TabIndex = 5
        Me.chkNovaUplataIsplata.Text = "Dozvoli unos nove vrste uplatnice / isplatnice"
        Me.chkNovaUplataIsplata.UseVisualStyleBackColor = True
        '
        'chkFiskIsplate
        '
        Me.chkFiskIsplate.AutoSize = True
        Me.chkFiskIsplate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFiskIsplate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkFiskIsplate.Location = New System.Drawing.Point(12, 96)
        Me.chkFiskIsplate.Name = "chkFiskIsplate"
        Me.chkFiskIsplate.Size = New System.Drawing.Size(108, 17)
        Me.chkFiskIsplate.TabIndex = 4
        Me.chkFiskIsplate.Text = "Fiskaliziraj isplate"
        Me.chkFiskIsplate.UseVisualStyleBackColor = True
        '
        'chkFiskUplate
        '
        Me.chkFiskUplate.AutoSize = True
        Me.chkFiskUplate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFiskUplate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkFiskUplate.Location = New System.Drawing.Point(12, 75)
        Me.chkFiskUplate.Name = "chkFiskUplate"
        Me.chkFiskUplate.Size = New System.Drawing.Size(107, 17)
        Me.chkFiskUplate.TabIndex = 3
        Me.chkFiskUplate.Text = "Fiskaliziraj uplate"
        Me.chkFiskUplate.UseVisualStyleBackColor = True
        '
        'chkUplateIsplate
        '
        Me.chkUplateIsplate.AutoSize = True
        Me.chkUplateIsplate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUplateIsplate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkUplateIsplate.Location = New System.Drawing.Point(12, 54)
        Me.chkUplateIsplate.Name = "chkUplateIsplate"
        Me.chkUplateIsplate.Size = New System.Drawing.Size(98, 17)
        Me.chkUplateIsplate.TabIndex = 2
        Me.chkUplateIsplate.Text = "Uplate / isplate"
        Me.chkUplateIsplate.UseVisualStyleBackColor = True
        '
        'btn_postavi_sve
        '
        Me.btn_postavi_sve.ImageUri.Uri = "CustomizeGrid"
        Me.btn_postavi_sve.Location = New System.Drawing.Point(15, 262)
        Me.btn_postavi_sve.Name = "btn_postavi_sve"
        Me.btn_postavi_sve.Size = New System.Drawing.Size(117, 69)
        Me.btn_postavi_sve.TabIndex = 9
        Me.btn_postavi_sve.Text = "Postavi sve"
        '
        'chkPrepaid
        '
        Me.chkPrepaid.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPrepaid.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPrepaid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkPrepaid.ForeColor = System.Drawing.Color.Red
        Me.chkPrepaid.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkPrepaid.Location = New System.Drawing.Point(298, 19)
        Me.chkPrepaid.Name = "chkPrepaid"
        Me.chkPrepaid.Size = New System.Drawing.Size(137, 21)
        Me.chkPrepaid.TabIndex = 1
        Me.chkPrepaid.Text = "PREPAID AKTIVAN"
        Me.chkPrepaid.UseVisualStyleBackColor = False
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label84.Location = New System.Drawing.Point(12, 144)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(65, 13)
        Me.Label84.TabIndex = 69
        Me.Label84.Text = "Terminal ID:"
        '
        'txtPrepaidTerminalID
        '
        Me.txtPrepaidTerminalID.Location = New System.Drawing.Point(83, 140)
        Me.txtPrepaidTerminalID.Name = "txtPrepaidTerminalID"
        Me.txtPrepaidTerminalID.Size = New System.Drawing.Size(114, 21)
        Me.txtPrepaidTerminalID.TabIndex = 7
        '
        'btn_odustani
        '
        Me.btn_odustani.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.btn_odustani.ImageUri.Uri = "Delete"
        Me.btn_odustani.Location = New System.Drawing.Point(298, 262)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.Size = New System.Drawing.Size(117, 69)
        Me.btn_odustani.TabIndex = 10
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rb_prepaid_ostalo)
        Me.GroupBox1.Controls.Add(Me.rb_smart_prepaid)
        Me.GroupBox1.Location = New System.Drawing.Point(291, 56)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(134, 78)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Vrsta:"
        '
        'rb_prepaid_ostalo
        '
        Me.rb_prepaid_ostalo.AutoSize = True
        Me.rb_prepaid_ostalo.Location = New System.Drawing.Point(20, 47)
        Me.rb_prepaid_ostalo.Name = "rb_prepaid_ostalo"
        Me.rb_prepaid_ostalo.Size = New System.Drawing.Size(56, 17)
        Me.rb_prepaid_ostalo.TabIndex = 1
        Me.rb_prepaid_ostalo.Text = "Ostalo"
        Me.rb_prepaid_ostalo.UseVisualStyleBackColor = True
        '
        'rb_smart_prepaid
        '
        Me.rb_smart_prepaid.AutoSize = True
        Me.rb_smart_prepaid.Checked = True
        Me.rb_smart_prepaid.Location = New System.Drawing.Point(20, 24)
        Me.rb_smart_prepaid.Name = "rb_smart_prepaid"
        Me.rb_smart_prepaid.Size = New System.Drawing.Size(92, 17)
        Me.rb_smart_prepaid.TabIndex = 0
        Me.rb_smart_prepaid.TabStop = True
        Me.rb_smart_prepaid.Text = "Smart prepaid"
        Me.rb_smart_prepaid.UseVisualStyleBackColor = True
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label104.Location = New System.Drawing.Point(187, 50)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(58, 13)
        Me.Label104.TabIndex = 76
        Me.Label104.Text = "URL pass :"
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label102.Location = New System.Drawing.Point(16, 49)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(57, 13)
        Me.Label102.TabIndex = 77
        Me.Label102.Text = "URL user :"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(16, 23)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(30, 13)
        Me.Label25.TabIndex = 75
        Me.Label25.Text = "URL:"
        '
        'txtPrepaidURLPwd
        '
        Me.txtPrepaidURLPwd.Location = New System.Drawing.Point(251, 46)
        Me.txtPrepaidURLPwd.Name = "txtPrepaidURLPwd"
        Me.txtPrepaidURLPwd.Size = New System.Drawing.Size(100, 21)
        Me.txtPrepaidURLPwd.TabIndex = 2
        '
        'txtPrepaidURLUser
        '
        Me.txtPrepaidURLUser.Location = New System.Drawing.Point(87, 47)
        Me.txtPrepaidURLUser.Name = "txtPrepaidURLUser"
        Me.txtPrepaidURLUser.Size = New System.Drawing.Size(100, 21)
        Me.txtPrepaidURLUser.TabIndex = 1
        '
        'txtPrepaidURL
        '
        Me.txtPrepaidURL.Location = New System.Drawing.Point(87, 19)
        Me.txtPrepaidURL.Name = "txtPrepaidURL"
        Me.txtPrepaidURL.Size = New System.Drawing.Size(264, 21)
        Me.txtPrepaidURL.TabIndex = 0
        '
        'gb_url
        '
        Me.gb_url.Controls.Add(Me.txtPrepaidURLPwd)
        Me.gb_url.Controls.Add(Me.Label104)
        Me.gb_url.Controls.Add(Me.txtPrepaidURL)
        Me.gb_url.Controls.Add(Me.Label102)
        Me.gb_url.Controls.Add(Me.txtPrepaidURLUser)
        Me.gb_url.Controls.Add(Me.Label25)
        Me.gb_url.Location = New System.Drawing.Point(12, 167)
        Me.gb_url.Name = "gb_url"
        Me.gb_url.Size = New System.Drawing.Size(398, 85)
        Me.gb_url.TabIndex = 8
        Me.gb_url.TabStop = False
        '
        'frm_postavi_prepaid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 343)
        Me.Controls.Add(Me.gb_url)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btn_odustani)
        Me.Controls.Add(Me.chkPrepaid)
        Me.Controls.Add(Me.Label84)
        Me.Controls.Add(Me.btn_postavi_sve)
        Me.Controls.Add(Me.txtPrepaidTerminalID)
        Me.Controls.Add(Me.nudBrKaseInt)
        Me.Controls.Add(Me.Label86)
        Me.Controls.Add(Me.chkNovaUplataIsplata)
        Me.Controls.Add(Me.chkFiskIsplate)
        Me.Controls.Add(Me.chkFiskUplate)
        Me.Controls.Add(Me.chkUplateIsplate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm_postavi_prepaid"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Postavke Smart prepaid"
        CType(Me.nudBrKaseInt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gb_url.ResumeLayout(False)
        Me.gb_url.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents nudBrKaseInt As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents chkNovaUplataIsplata As System.Windows.Forms.CheckBox
    Friend WithEvents chkFiskIsplate As System.Windows.Forms.CheckBox
    Friend WithEvents chkFiskUplate As System.Windows.Forms.CheckBox
    Friend WithEvents chkUplateIsplate As System.Windows.Forms.CheckBox
    Friend WithEvents btn_postavi_sve As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chkPrepaid As System.Windows.Forms.CheckBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents txtPrepaidTerminalID As System.Windows.Forms.TextBox
    Friend WithEvents btn_odustani As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_smart_prepaid As System.Windows.Forms.RadioButton
    Friend WithEvents rb_prepaid_ostalo As System.Windows.Forms.RadioButton
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtPrepaidURLPwd As System.Windows.Forms.TextBox
    Friend WithEvents txtPrepaidURLUser As System.Windows.Forms.TextBox
    Friend WithEvents txtPrepaidURL As System.Windows.Forms.TextBox
    Friend WithEvents gb_url As System.Windows.Forms.GroupBox
End Class
