<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKontrolnaTraka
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKontrolnaTraka))
        Me.btnNazad = New System.Windows.Forms.Button()
        Me.txtOd = New System.Windows.Forms.TextBox()
        Me.btnOd = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnDo = New System.Windows.Forms.Button()
        Me.txtDo = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblF4 = New System.Windows.Forms.Label()
        Me.lblEsc = New System.Windows.Forms.Label()
        Me.lblTrgovina = New System.Windows.Forms.Label()
        Me.chkExportToFile = New System.Windows.Forms.CheckBox()
        Me.prog1 = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'btnNazad
        '
        Me.btnNazad.Image = My.Resources._stop
        resources.ApplyResources(Me.btnNazad, "btnNazad")
        Me.btnNazad.Name = "btnNazad"
        Me.btnNazad.TabStop = False
        Me.btnNazad.UseVisualStyleBackColor = False
        '
        'txtOd
        '
        resources.ApplyResources(Me.txtOd, "txtOd")
        Me.txtOd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOd.Name = "txtOd"
        '
        'btnOd
        '
        resources.ApplyResources(Me.btnOd, "btnOd")
        Me.btnOd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOd.Name = "btnOd"
        Me.btnOd.TabStop = False
        Me.btnOd.UseVisualStyleBackColor = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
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
        'btnOK
        '
        Me.btnOK.Image = My.Resources.ok
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'lblF4
        '
        resources.ApplyResources(Me.lblF4, "lblF4")
        Me.lblF4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblF4.Name = "lblF4"
        '
        'lblEsc
        '
        resources.ApplyResources(Me.lblEsc, "lblEsc")
        Me.lblEsc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEsc.Name = "lblEsc"
        '
        'lblTrgovina
        '
        resources.ApplyResources(Me.lblTrgovina, "lblTrgovina")
        Me.lblTrgovina.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTrgovina.Name = "lblTrgovina"
        '
        'chkExportToFile
        '
        resources.ApplyResources(Me.chkExportToFile, "chkExportToFile")
        Me.chkExportToFile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkExportToFile.Name = "chkExportToFile"
        Me.chkExportToFile.UseVisualStyleBackColor = True
        '
        'prog1
        '
        resources.ApplyResources(Me.prog1, "prog1")
        Me.prog1.Name = "prog1"
        '
        'frmKontrolnaTraka
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.prog1)
        Me.Controls.Add(Me.chkExportToFile)
        Me.Controls.Add(Me.lblTrgovina)
        Me.Controls.Add(Me.lblEsc)
        Me.Controls.Add(Me.lblF4)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnDo)
        Me.Controls.Add(Me.txtDo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOd)
        Me.Controls.Add(Me.txtOd)
        Me.Controls.Add(Me.btnNazad)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmKontrolnaTraka"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnNazad As System.Windows.Forms.Button
    Friend WithEvents txtOd As System.Windows.Forms.TextBox
    Friend WithEvents btnOd As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnDo As System.Windows.Forms.Button
    Friend WithEvents txtDo As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblF4 As System.Windows.Forms.Label
    Friend WithEvents lblEsc As System.Windows.Forms.Label
    Friend WithEvents lblTrgovina As System.Windows.Forms.Label
    Friend WithEvents chkExportToFile As System.Windows.Forms.CheckBox
    Friend WithEvents prog1 As System.Windows.Forms.ProgressBar
End Class
