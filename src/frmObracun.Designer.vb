<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmObracun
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmObracun))
        Me.btnMedjuObracun = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnObracun = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnKontrolnaTraka = New System.Windows.Forms.Button()
        Me.btnPeriodicniObracun = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnMedjuObracun
        '
        resources.ApplyResources(Me.btnMedjuObracun, "btnMedjuObracun")
        Me.btnMedjuObracun.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnMedjuObracun.Name = "btnMedjuObracun"
        Me.btnMedjuObracun.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label1.Name = "Label1"
        '
        'btnObracun
        '
        resources.ApplyResources(Me.btnObracun, "btnObracun")
        Me.btnObracun.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnObracun.Name = "btnObracun"
        Me.btnObracun.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnKontrolnaTraka
        '
        resources.ApplyResources(Me.btnKontrolnaTraka, "btnKontrolnaTraka")
        Me.btnKontrolnaTraka.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnKontrolnaTraka.Name = "btnKontrolnaTraka"
        Me.btnKontrolnaTraka.UseVisualStyleBackColor = True
        '
        'btnPeriodicniObracun
        '
        resources.ApplyResources(Me.btnPeriodicniObracun, "btnPeriodicniObracun")
        Me.btnPeriodicniObracun.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnPeriodicniObracun.Name = "btnPeriodicniObracun"
        Me.btnPeriodicniObracun.UseVisualStyleBackColor = True
        '
        'frmObracun
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ControlBox = False
        Me.Controls.Add(Me.btnPeriodicniObracun)
        Me.Controls.Add(Me.btnKontrolnaTraka)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnObracun)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnMedjuObracun)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmObracun"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnMedjuObracun As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnObracun As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnKontrolnaTraka As System.Windows.Forms.Button
    Friend WithEvents btnPeriodicniObracun As System.Windows.Forms.Button
End Class
