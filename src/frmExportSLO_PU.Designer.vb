<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportSLO_PU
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportSLO_PU))
        Me.btnIzlaz = New System.Windows.Forms.Button()
        Me.btnKreiraj = New System.Windows.Forms.Button()
        Me.cboMT = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboKasa = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpOd = New System.Windows.Forms.DateTimePicker()
        Me.dtpDo = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtLokacija = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnLokacija = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.prog = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'btnIzlaz
        '
        Me.btnIzlaz.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnIzlaz, "btnIzlaz")
        Me.btnIzlaz.Name = "btnIzlaz"
        Me.btnIzlaz.UseVisualStyleBackColor = True
        '
        'btnKreiraj
        '
        Me.btnKreiraj.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnKreiraj, "btnKreiraj")
        Me.btnKreiraj.Name = "btnKreiraj"
        Me.btnKreiraj.UseVisualStyleBackColor = True
        '
        'cboMT
        '
        Me.cboMT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMT.FormattingEnabled = True
        resources.ApplyResources(Me.cboMT, "cboMT")
        Me.cboMT.Name = "cboMT"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cboKasa
        '
        Me.cboKasa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKasa.FormattingEnabled = True
        resources.ApplyResources(Me.cboKasa, "cboKasa")
        Me.cboKasa.Name = "cboKasa"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'dtpOd
        '
        Me.dtpOd.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpOd, "dtpOd")
        Me.dtpOd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpOd.Name = "dtpOd"
        '
        'dtpDo
        '
        Me.dtpDo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpDo, "dtpDo")
        Me.dtpDo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDo.Name = "dtpDo"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtLokacija
        '
        resources.ApplyResources(Me.txtLokacija, "txtLokacija")
        Me.txtLokacija.Name = "txtLokacija"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'btnLokacija
        '
        Me.btnLokacija.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnLokacija, "btnLokacija")
        Me.btnLokacija.Name = "btnLokacija"
        Me.btnLokacija.UseVisualStyleBackColor = True
        '
        'prog
        '
        resources.ApplyResources(Me.prog, "prog")
        Me.prog.Name = "prog"
        '
        'frmExportSLO_PU
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.prog)
        Me.Controls.Add(Me.btnLokacija)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtLokacija)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dtpDo)
        Me.Controls.Add(Me.dtpOd)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboKasa)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboMT)
        Me.Controls.Add(Me.btnKreiraj)
        Me.Controls.Add(Me.btnIzlaz)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmExportSLO_PU"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnIzlaz As System.Windows.Forms.Button
    Friend WithEvents btnKreiraj As System.Windows.Forms.Button
    Friend WithEvents cboMT As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboKasa As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpOd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLokacija As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnLokacija As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents prog As System.Windows.Forms.ProgressBar
End Class
