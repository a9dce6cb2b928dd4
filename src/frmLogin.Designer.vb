<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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
    Friend WithEvents UsernameLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents UsernameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.UsernameLabel = New System.Windows.Forms.Label()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.UsernameTextBox = New System.Windows.Forms.TextBox()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.lblVerzija = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.OK = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.btnABC = New System.Windows.Forms.Button()
        Me.btnZarez = New System.Windows.Forms.Button()
        Me.btnBackspace = New System.Windows.Forms.Button()
        Me.btn0 = New System.Windows.Forms.Button()
        Me.btn9 = New System.Windows.Forms.Button()
        Me.btn8 = New System.Windows.Forms.Button()
        Me.btn7 = New System.Windows.Forms.Button()
        Me.btn6 = New System.Windows.Forms.Button()
        Me.btn5 = New System.Windows.Forms.Button()
        Me.btn4 = New System.Windows.Forms.Button()
        Me.btn3 = New System.Windows.Forms.Button()
        Me.btn2 = New System.Windows.Forms.Button()
        Me.btn1 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UsernameLabel
        '
        Me.UsernameLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.UsernameLabel, "UsernameLabel")
        Me.UsernameLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.UsernameLabel.Name = "UsernameLabel"
        '
        'PasswordLabel
        '
        Me.PasswordLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PasswordLabel, "PasswordLabel")
        Me.PasswordLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.PasswordLabel.Name = "PasswordLabel"
        '
        'UsernameTextBox
        '
        resources.ApplyResources(Me.UsernameTextBox, "UsernameTextBox")
        Me.UsernameTextBox.Name = "UsernameTextBox"
        '
        'PasswordTextBox
        '
        resources.ApplyResources(Me.PasswordTextBox, "PasswordTextBox")
        Me.PasswordTextBox.Name = "PasswordTextBox"
        '
        'lblVerzija
        '
        Me.lblVerzija.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblVerzija, "lblVerzija")
        Me.lblVerzija.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblVerzija.Name = "lblVerzija"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label2.Name = "Label2"
        '
        'OK
        '
        resources.ApplyResources(Me.OK, "OK")
        Me.OK.ForeColor = System.Drawing.Color.MidnightBlue
        Me.OK.Name = "OK"
        Me.OK.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.Cancel, "Cancel")
        Me.Cancel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Cancel.Name = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'btnABC
        '
        resources.ApplyResources(Me.btnABC, "btnABC")
        Me.btnABC.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnABC.Name = "btnABC"
        Me.btnABC.UseVisualStyleBackColor = True
        '
        'btnZarez
        '
        resources.ApplyResources(Me.btnZarez, "btnZarez")
        Me.btnZarez.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnZarez.Name = "btnZarez"
        Me.btnZarez.UseVisualStyleBackColor = True
        '
        'btnBackspace
        '
        resources.ApplyResources(Me.btnBackspace, "btnBackspace")
        Me.btnBackspace.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnBackspace.Image = My.Resources.ARW09LT
        Me.btnBackspace.Name = "btnBackspace"
        Me.btnBackspace.UseVisualStyleBackColor = True
        '
        'btn0
        '
        resources.ApplyResources(Me.btn0, "btn0")
        Me.btn0.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn0.Name = "btn0"
        Me.btn0.UseVisualStyleBackColor = True
        '
        'btn9
        '
        resources.ApplyResources(Me.btn9, "btn9")
        Me.btn9.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn9.Name = "btn9"
        Me.btn9.UseVisualStyleBackColor = True
        '
        'btn8
        '
        resources.ApplyResources(Me.btn8, "btn8")
        Me.btn8.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn8.Name = "btn8"
        Me.btn8.UseVisualStyleBackColor = True
        '
        'btn7
        '
        resources.ApplyResources(Me.btn7, "btn7")
        Me.btn7.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn7.Name = "btn7"
        Me.btn7.UseVisualStyleBackColor = True
        '
        'btn6
        '
        resources.ApplyResources(Me.btn6, "btn6")
        Me.btn6.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn6.Name = "btn6"
        Me.btn6.UseVisualStyleBackColor = True
        '
        'btn5
        '
        resources.ApplyResources(Me.btn5, "btn5")
        Me.btn5.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn5.Name = "btn5"
        Me.btn5.UseVisualStyleBackColor = True
        '
        'btn4
        '
        resources.ApplyResources(Me.btn4, "btn4")
        Me.btn4.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn4.Name = "btn4"
        Me.btn4.UseVisualStyleBackColor = True
        '
        'btn3
        '
        resources.ApplyResources(Me.btn3, "btn3")
        Me.btn3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn3.Name = "btn3"
        Me.btn3.UseVisualStyleBackColor = True
        '
        'btn2
        '
        resources.ApplyResources(Me.btn2, "btn2")
        Me.btn2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn2.Name = "btn2"
        Me.btn2.UseVisualStyleBackColor = True
        '
        'btn1
        '
        resources.ApplyResources(Me.btn1, "btn1")
        Me.btn1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btn1.Name = "btn1"
        Me.btn1.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.SmartPOS_manji
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'frmLogin
        '
        Me.AcceptButton = Me.OK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.CancelButton = Me.Cancel
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnZarez)
        Me.Controls.Add(Me.btnBackspace)
        Me.Controls.Add(Me.btn0)
        Me.Controls.Add(Me.btn9)
        Me.Controls.Add(Me.btn8)
        Me.Controls.Add(Me.btn7)
        Me.Controls.Add(Me.btn6)
        Me.Controls.Add(Me.btn5)
        Me.Controls.Add(Me.btn4)
        Me.Controls.Add(Me.btn3)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.btn1)
        Me.Controls.Add(Me.btnABC)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblVerzija)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.PasswordTextBox)
        Me.Controls.Add(Me.UsernameTextBox)
        Me.Controls.Add(Me.PasswordLabel)
        Me.Controls.Add(Me.UsernameLabel)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblVerzija As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnABC As System.Windows.Forms.Button
    Friend WithEvents btnZarez As System.Windows.Forms.Button
    Friend WithEvents btnBackspace As System.Windows.Forms.Button
    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
