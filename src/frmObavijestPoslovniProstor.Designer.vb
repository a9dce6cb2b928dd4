<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmObavijestPoslovniProstor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmObavijestPoslovniProstor))
        Me.chkPoruka = New System.Windows.Forms.CheckBox()
        Me.OK = New System.Windows.Forms.Button()
        Me.lblObavijest = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'chkPoruka
        '
        resources.ApplyResources(Me.chkPoruka, "chkPoruka")
        Me.chkPoruka.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPoruka.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkPoruka.Name = "chkPoruka"
        Me.chkPoruka.UseVisualStyleBackColor = True
        '
        'OK
        '
        Me.OK.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.OK, "OK")
        Me.OK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OK.Image = My.Resources.Resources.ok
        Me.OK.Name = "OK"
        '
        'lblObavijest
        '
        resources.ApplyResources(Me.lblObavijest, "lblObavijest")
        Me.lblObavijest.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblObavijest.Name = "lblObavijest"
        '
        'frmObavijestPoslovniProstor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.lblObavijest)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.chkPoruka)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmObavijestPoslovniProstor"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkPoruka As System.Windows.Forms.CheckBox
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents lblObavijest As System.Windows.Forms.Label
End Class
