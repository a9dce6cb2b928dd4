<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmFiskalizacija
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFiskalizacija))
        Me.gbPripremaFiskalizacije = New System.Windows.Forms.GroupBox()
        Me.picOK_PrijavaMT = New System.Windows.Forms.PictureBox()
        Me.picNOK_PrijavaMT = New System.Windows.Forms.PictureBox()
        Me.picOK_Echo = New System.Windows.Forms.PictureBox()
        Me.picNOK_Echo = New System.Windows.Forms.PictureBox()
        Me.lblFiskalMT = New System.Windows.Forms.Label()
        Me.lblEcho = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCertPwd = New System.Windows.Forms.Button()
        Me.txtCertPwd = New System.Windows.Forms.TextBox()
        Me.btnPotraziCert = New System.Windows.Forms.Button()
        Me.txtCertPath = New System.Windows.Forms.TextBox()
        Me.btnFiskaliziraj = New System.Windows.Forms.Button()
        Me.btnPostaviProdukcijskiCert = New System.Windows.Forms.Button()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnTestiraj = New System.Windows.Forms.Button()
        Me.btnPostaviDemoCert = New System.Windows.Forms.Button()
        Me.rbTestDEMO = New System.Windows.Forms.RadioButton()
        Me.rbTestPROD = New System.Windows.Forms.RadioButton()
        Me.chkSlanjeRacunaNaDemo = New System.Windows.Forms.CheckBox()
        Me.dtpDatum = New System.Windows.Forms.DateTimePicker()
        Me.gbPripremaFiskalizacije.SuspendLayout()
        CType(Me.picOK_PrijavaMT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNOK_PrijavaMT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOK_Echo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNOK_Echo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbPripremaFiskalizacije
        '
        Me.gbPripremaFiskalizacije.Controls.Add(Me.picOK_PrijavaMT)
        Me.gbPripremaFiskalizacije.Controls.Add(Me.picNOK_PrijavaMT)
        Me.gbPripremaFiskalizacije.Controls.Add(Me.picOK_Echo)
        Me.gbPripremaFiskalizacije.Controls.Add(Me.picNOK_Echo)
        Me.gbPripremaFiskalizacije.Controls.Add(Me.lblFiskalMT)
        Me.gbPripremaFiskalizacije.Controls.Add(Me.lblEcho)
        Me.gbPripremaFiskalizacije.Controls.Add(Me.Label2)
        Me.gbPripremaFiskalizacije.Controls.Add(Me.Label1)
        Me.gbPripremaFiskalizacije.Controls.Add(Me.btnCertPwd)
        Me.gbPripremaFiskalizacije.Controls.Add(Me.txtCertPwd)
        Me.gbPripremaFiskalizacije.Controls.Add(Me.btnPotraziCert)
        Me.gbPripremaFiskalizacije.Controls.Add(Me.txtCertPath)
        Me.gbPripremaFiskalizacije.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.gbPripremaFiskalizacije, "gbPripremaFiskalizacije")
        Me.gbPripremaFiskalizacije.Name = "gbPripremaFiskalizacije"
        Me.gbPripremaFiskalizacije.TabStop = False
        '
        'picOK_PrijavaMT
        '
        Me.picOK_PrijavaMT.Image = My.Resources.shield_green_16x16
        resources.ApplyResources(Me.picOK_PrijavaMT, "picOK_PrijavaMT")
        Me.picOK_PrijavaMT.Name = "picOK_PrijavaMT"
        Me.picOK_PrijavaMT.TabStop = False
        '
        'picNOK_PrijavaMT
        '
        Me.picNOK_PrijavaMT.Image = My.Resources.shield_red_16x16
        resources.ApplyResources(Me.picNOK_PrijavaMT, "picNOK_PrijavaMT")
        Me.picNOK_PrijavaMT.Name = "picNOK_PrijavaMT"
        Me.picNOK_PrijavaMT.TabStop = False
        '
        'picOK_Echo
        '
        Me.picOK_Echo.Image = My.Resources.shield_green_16x16
        resources.ApplyResources(Me.picOK_Echo, "picOK_Echo")
        Me.picOK_Echo.Name = "picOK_Echo"
        Me.picOK_Echo.TabStop = False
        '
        'picNOK_Echo
        '
        Me.picNOK_Echo.Image = My.Resources.shield_red_16x16
        resources.ApplyResources(Me.picNOK_Echo, "picNOK_Echo")
        Me.picNOK_Echo.Name = "picNOK_Echo"
        Me.picNOK_Echo.TabStop = False
        '
        'lblFiskalMT
        '
        resources.ApplyResources(Me.lblFiskalMT, "lblFiskalMT")
        Me.lblFiskalMT.Name = "lblFiskalMT"
        '
        'lblEcho
        '
        resources.ApplyResources(Me.lblEcho, "lblEcho")
        Me.lblEcho.Name = "lblEcho"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'btnCertPwd
        '
        Me.btnCertPwd.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnCertPwd, "btnCertPwd")
        Me.btnCertPwd.Name = "btnCertPwd"
        Me.btnCertPwd.UseVisualStyleBackColor = False
        '
        'txtCertPwd
        '
        resources.ApplyResources(Me.txtCertPwd, "txtCertPwd")
        Me.txtCertPwd.Name = "txtCertPwd"
        Me.txtCertPwd.UseSystemPasswordChar = True
        '
        'btnPotraziCert
        '
        Me.btnPotraziCert.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPotraziCert, "btnPotraziCert")
        Me.btnPotraziCert.Name = "btnPotraziCert"
        Me.btnPotraziCert.UseVisualStyleBackColor = False
        '
        'txtCertPath
        '
        resources.ApplyResources(Me.txtCertPath, "txtCertPath")
        Me.txtCertPath.Name = "txtCertPath"
        '
        'btnFiskaliziraj
        '
        Me.btnFiskaliziraj.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnFiskaliziraj, "btnFiskaliziraj")
        Me.btnFiskaliziraj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnFiskaliziraj.Name = "btnFiskaliziraj"
        Me.btnFiskaliziraj.UseVisualStyleBackColor = False
        '
        'btnPostaviProdukcijskiCert
        '
        Me.btnPostaviProdukcijskiCert.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPostaviProdukcijskiCert, "btnPostaviProdukcijskiCert")
        Me.btnPostaviProdukcijskiCert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPostaviProdukcijskiCert.Name = "btnPostaviProdukcijskiCert"
        Me.btnPostaviProdukcijskiCert.UseVisualStyleBackColor = False
        '
        'btnOdustani
        '
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStatus.Name = "lblStatus"
        '
        'btnTestiraj
        '
        Me.btnTestiraj.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnTestiraj, "btnTestiraj")
        Me.btnTestiraj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnTestiraj.Name = "btnTestiraj"
        Me.btnTestiraj.UseVisualStyleBackColor = False
        '
        'btnPostaviDemoCert
        '
        Me.btnPostaviDemoCert.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPostaviDemoCert, "btnPostaviDemoCert")
        Me.btnPostaviDemoCert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPostaviDemoCert.Name = "btnPostaviDemoCert"
        Me.btnPostaviDemoCert.UseVisualStyleBackColor = False
        '
        'rbTestDEMO
        '
        resources.ApplyResources(Me.rbTestDEMO, "rbTestDEMO")
        Me.rbTestDEMO.Checked = True
        Me.rbTestDEMO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbTestDEMO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbTestDEMO.Name = "rbTestDEMO"
        Me.rbTestDEMO.TabStop = True
        Me.rbTestDEMO.UseVisualStyleBackColor = True
        '
        'rbTestPROD
        '
        resources.ApplyResources(Me.rbTestPROD, "rbTestPROD")
        Me.rbTestPROD.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbTestPROD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rbTestPROD.Name = "rbTestPROD"
        Me.rbTestPROD.UseVisualStyleBackColor = True
        '
        'chkSlanjeRacunaNaDemo
        '
        Me.chkSlanjeRacunaNaDemo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkSlanjeRacunaNaDemo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.chkSlanjeRacunaNaDemo, "chkSlanjeRacunaNaDemo")
        Me.chkSlanjeRacunaNaDemo.Name = "chkSlanjeRacunaNaDemo"
        Me.chkSlanjeRacunaNaDemo.UseVisualStyleBackColor = True
        '
        'dtpDatum
        '
        Me.dtpDatum.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpDatum, "dtpDatum")
        Me.dtpDatum.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDatum.Name = "dtpDatum"
        Me.dtpDatum.Value = New Date(2008, 12, 3, 0, 0, 0, 0)
        '
        'frmFiskalizacija
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.dtpDatum)
        Me.Controls.Add(Me.chkSlanjeRacunaNaDemo)
        Me.Controls.Add(Me.btnTestiraj)
        Me.Controls.Add(Me.rbTestPROD)
        Me.Controls.Add(Me.rbTestDEMO)
        Me.Controls.Add(Me.btnPostaviDemoCert)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnFiskaliziraj)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.gbPripremaFiskalizacije)
        Me.Controls.Add(Me.btnPostaviProdukcijskiCert)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFiskalizacija"
        Me.gbPripremaFiskalizacije.ResumeLayout(False)
        Me.gbPripremaFiskalizacije.PerformLayout()
        CType(Me.picOK_PrijavaMT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNOK_PrijavaMT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOK_Echo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNOK_Echo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbPripremaFiskalizacije As System.Windows.Forms.GroupBox
    Friend WithEvents txtCertPath As System.Windows.Forms.TextBox
    Friend WithEvents btnPotraziCert As System.Windows.Forms.Button
    Friend WithEvents btnCertPwd As System.Windows.Forms.Button
    Friend WithEvents txtCertPwd As System.Windows.Forms.TextBox
    Friend WithEvents btnPostaviProdukcijskiCert As System.Windows.Forms.Button
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblFiskalMT As System.Windows.Forms.Label
    Friend WithEvents lblEcho As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents picOK_Echo As System.Windows.Forms.PictureBox
    Friend WithEvents picNOK_Echo As System.Windows.Forms.PictureBox
    Friend WithEvents picOK_PrijavaMT As System.Windows.Forms.PictureBox
    Friend WithEvents picNOK_PrijavaMT As System.Windows.Forms.PictureBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnFiskaliziraj As System.Windows.Forms.Button
    Friend WithEvents btnTestiraj As System.Windows.Forms.Button
    Friend WithEvents btnPostaviDemoCert As System.Windows.Forms.Button
    Friend WithEvents rbTestDEMO As System.Windows.Forms.RadioButton
    Friend WithEvents rbTestPROD As System.Windows.Forms.RadioButton
    Friend WithEvents chkSlanjeRacunaNaDemo As System.Windows.Forms.CheckBox
    Friend WithEvents dtpDatum As System.Windows.Forms.DateTimePicker
End Class
