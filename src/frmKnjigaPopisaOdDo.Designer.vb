<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKnjigaPopisaOdDo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKnjigaPopisaOdDo))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnDo = New System.Windows.Forms.Button()
        Me.txtDo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnOd = New System.Windows.Forms.Button()
        Me.txtOd = New System.Windows.Forms.TextBox()
        Me.btnNazad = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Image = Global.SmartPOS.My.Resources.Resources.ok
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'btnDo
        '
        resources.ApplyResources(Me.btnDo, "btnDo")
        Me.btnDo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDo.Name = "btnDo"
        Me.btnDo.TabStop = False
        Me.btnDo.UseVisualStyleBackColor = False
        '
        'txtDo
        '
        resources.ApplyResources(Me.txtDo, "txtDo")
        Me.txtDo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDo.Name = "txtDo"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'btnOd
        '
        resources.ApplyResources(Me.btnOd, "btnOd")
        Me.btnOd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOd.Name = "btnOd"
        Me.btnOd.TabStop = False
        Me.btnOd.UseVisualStyleBackColor = False
        '
        'txtOd
        '
        resources.ApplyResources(Me.txtOd, "txtOd")
        Me.txtOd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOd.Name = "txtOd"
        '
        'btnNazad
        '
        Me.btnNazad.Image = Global.SmartPOS.My.Resources.Resources._stop
        resources.ApplyResources(Me.btnNazad, "btnNazad")
        Me.btnNazad.Name = "btnNazad"
        Me.btnNazad.TabStop = False
        Me.btnNazad.UseVisualStyleBackColor = False
        '
        'frmKnjigaPopisaOdDo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnDo)
        Me.Controls.Add(Me.txtDo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOd)
        Me.Controls.Add(Me.txtOd)
        Me.Controls.Add(Me.btnNazad)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmKnjigaPopisaOdDo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnDo As System.Windows.Forms.Button
    Friend WithEvents txtDo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOd As System.Windows.Forms.Button
    Friend WithEvents txtOd As System.Windows.Forms.TextBox
    Friend WithEvents btnNazad As System.Windows.Forms.Button
End Class
