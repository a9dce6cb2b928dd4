<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutorizacijaInputVIPStol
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutorizacijaInputVIPStol))
        Me.btnClear = New System.Windows.Forms.Button()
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
        Me.btnABC = New System.Windows.Forms.Button()
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.lblTekst = New System.Windows.Forms.Label()
        Me.btnBackspace = New System.Windows.Forms.Button()
        Me.btnSveDodaj = New System.Windows.Forms.Button()
        Me.btnSveVrati = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnClear
        '
        resources.ApplyResources(Me.btnClear, "btnClear")
        Me.btnClear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnClear.Name = "btnClear"
        Me.btnClear.TabStop = False
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btn0
        '
        resources.ApplyResources(Me.btn0, "btn0")
        Me.btn0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn0.Name = "btn0"
        Me.btn0.TabStop = False
        Me.btn0.UseVisualStyleBackColor = False
        '
        'btn9
        '
        resources.ApplyResources(Me.btn9, "btn9")
        Me.btn9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn9.Name = "btn9"
        Me.btn9.TabStop = False
        Me.btn9.UseVisualStyleBackColor = False
        '
        'btn8
        '
        resources.ApplyResources(Me.btn8, "btn8")
        Me.btn8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn8.Name = "btn8"
        Me.btn8.TabStop = False
        Me.btn8.UseVisualStyleBackColor = False
        '
        'btn7
        '
        resources.ApplyResources(Me.btn7, "btn7")
        Me.btn7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn7.Name = "btn7"
        Me.btn7.TabStop = False
        Me.btn7.UseVisualStyleBackColor = False
        '
        'btn6
        '
        resources.ApplyResources(Me.btn6, "btn6")
        Me.btn6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn6.Name = "btn6"
        Me.btn6.TabStop = False
        Me.btn6.UseVisualStyleBackColor = False
        '
        'btn5
        '
        resources.ApplyResources(Me.btn5, "btn5")
        Me.btn5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn5.Name = "btn5"
        Me.btn5.TabStop = False
        Me.btn5.UseVisualStyleBackColor = False
        '
        'btn4
        '
        resources.ApplyResources(Me.btn4, "btn4")
        Me.btn4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn4.Name = "btn4"
        Me.btn4.TabStop = False
        Me.btn4.UseVisualStyleBackColor = False
        '
        'btn3
        '
        resources.ApplyResources(Me.btn3, "btn3")
        Me.btn3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn3.Name = "btn3"
        Me.btn3.TabStop = False
        Me.btn3.UseVisualStyleBackColor = False
        '
        'btn2
        '
        resources.ApplyResources(Me.btn2, "btn2")
        Me.btn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn2.Name = "btn2"
        Me.btn2.TabStop = False
        Me.btn2.UseVisualStyleBackColor = False
        '
        'btn1
        '
        resources.ApplyResources(Me.btn1, "btn1")
        Me.btn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn1.Name = "btn1"
        Me.btn1.TabStop = False
        Me.btn1.UseVisualStyleBackColor = False
        '
        'btnABC
        '
        resources.ApplyResources(Me.btnABC, "btnABC")
        Me.btnABC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnABC.Name = "btnABC"
        Me.btnABC.TabStop = False
        Me.btnABC.UseVisualStyleBackColor = False
        '
        'txtInput
        '
        Me.txtInput.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.txtInput, "txtInput")
        Me.txtInput.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtInput.Name = "txtInput"
        Me.txtInput.UseSystemPasswordChar = True
        '
        'lblTekst
        '
        Me.lblTekst.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTekst, "lblTekst")
        Me.lblTekst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTekst.Name = "lblTekst"
        '
        'btnBackspace
        '
        resources.ApplyResources(Me.btnBackspace, "btnBackspace")
        Me.btnBackspace.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBackspace.Image = My.Resources.Resources.ARW09LT
        Me.btnBackspace.Name = "btnBackspace"
        Me.btnBackspace.TabStop = False
        Me.btnBackspace.UseVisualStyleBackColor = False
        '
        'btnSveDodaj
        '
        Me.btnSveDodaj.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSveDodaj.Image = My.Resources.Resources.crveno_desno48
        resources.ApplyResources(Me.btnSveDodaj, "btnSveDodaj")
        Me.btnSveDodaj.Name = "btnSveDodaj"
        Me.btnSveDodaj.TabStop = False
        Me.btnSveDodaj.UseVisualStyleBackColor = False
        '
        'btnSveVrati
        '
        Me.btnSveVrati.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSveVrati.Image = My.Resources.Resources.crveno_lijevo48
        resources.ApplyResources(Me.btnSveVrati, "btnSveVrati")
        Me.btnSveVrati.Name = "btnSveVrati"
        Me.btnSveVrati.TabStop = False
        Me.btnSveVrati.UseVisualStyleBackColor = False
        '
        'frmAutorizacijaInputVIPStol
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnClear)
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
        Me.Controls.Add(Me.btnSveDodaj)
        Me.Controls.Add(Me.btnSveVrati)
        Me.Controls.Add(Me.txtInput)
        Me.Controls.Add(Me.lblTekst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAutorizacijaInputVIPStol"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClear As System.Windows.Forms.Button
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
    Friend WithEvents btnABC As System.Windows.Forms.Button
    Friend WithEvents btnSveDodaj As System.Windows.Forms.Button
    Friend WithEvents btnSveVrati As System.Windows.Forms.Button
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Friend WithEvents lblTekst As System.Windows.Forms.Label
End Class
