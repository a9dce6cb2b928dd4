<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_knjiga_prometa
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_knjiga_prometa))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnDo = New System.Windows.Forms.Button()
        Me.txtDo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnOd = New System.Windows.Forms.Button()
        Me.txtOd = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnNazad = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.lbl_pricekajte = New System.Windows.Forms.Label()
        Me.chk_bez_virmana = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        'Label2
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        'btnDo
        Me.btnDo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnDo, "btnDo")
        Me.btnDo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDo.Name = "btnDo"
        Me.btnDo.TabStop = False
        Me.btnDo.UseVisualStyleBackColor = False
        'txtDo
        resources.ApplyResources(Me.txtDo, "txtDo")
        Me.txtDo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDo.Name = "txtDo"
        'Label1
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        'btnOd
        Me.btnOd.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOd, "btnOd")
        Me.btnOd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOd.Name = "btnOd"
        Me.btnOd.TabStop = False
        Me.btnOd.UseVisualStyleBackColor = False
        'txtOd
        resources.ApplyResources(Me.txtOd, "txtOd")
        Me.txtOd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOd.Name = "txtOd"
        'Label3
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Name = "Label3"
        'btnOK
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.Image = My.Resources.Resources.ok_32
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = False
        'btnNazad
        Me.btnNazad.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNazad.Image = My.Resources.Resources.cancel_32
        resources.ApplyResources(Me.btnNazad, "btnNazad")
        Me.btnNazad.Name = "btnNazad"
        Me.btnNazad.TabStop = False
        Me.btnNazad.UseVisualStyleBackColor = False
        'Label4
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Name = "Label4"
        'txtEmail
        resources.ApplyResources(Me.txtEmail, "txtEmail")
        Me.txtEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtEmail.Name = "txtEmail"
        'btnEmail
        Me.btnEmail.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnEmail, "btnEmail")
        Me.btnEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.TabStop = False
        Me.btnEmail.UseVisualStyleBackColor = False
        'lbl_pricekajte
        resources.ApplyResources(Me.lbl_pricekajte, "lbl_pricekajte")
        Me.lbl_pricekajte.ForeColor = System.Drawing.Color.Yellow
        Me.lbl_pricekajte.Name = "lbl_pricekajte"
        'chk_bez_virmana
        resources.ApplyResources(Me.chk_bez_virmana, "chk_bez_virmana")
        Me.chk_bez_virmana.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chk_bez_virmana.Name = "chk_bez_virmana"
        Me.chk_bez_virmana.UseVisualStyleBackColor = True
        'frm_knjiga_prometa
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.chk_bez_virmana)
        Me.Controls.Add(Me.lbl_pricekajte)
        Me.Controls.Add(Me.btnEmail)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnNazad)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnDo)
        Me.Controls.Add(Me.txtDo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOd)
        Me.Controls.Add(Me.txtOd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm_knjiga_prometa"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnDo As System.Windows.Forms.Button
    Friend WithEvents txtDo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOd As System.Windows.Forms.Button
    Friend WithEvents txtOd As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnNazad As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents lbl_pricekajte As System.Windows.Forms.Label
    Friend WithEvents chk_bez_virmana As System.Windows.Forms.CheckBox
End Class
