<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPregledRacunaOdabir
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPregledRacunaOdabir))
        Me.btnZakljuceni = New System.Windows.Forms.Button()
        Me.btnNezakljuceni = New System.Windows.Forms.Button()
        Me.btnIzlaz = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnZakljuceni
        '
        Me.btnZakljuceni.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnZakljuceni.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnZakljuceni, "btnZakljuceni")
        Me.btnZakljuceni.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnZakljuceni.Name = "btnZakljuceni"
        Me.btnZakljuceni.UseCompatibleTextRendering = True
        Me.btnZakljuceni.UseVisualStyleBackColor = False
        '
        'btnNezakljuceni
        '
        Me.btnNezakljuceni.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNezakljuceni.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNezakljuceni, "btnNezakljuceni")
        Me.btnNezakljuceni.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNezakljuceni.Name = "btnNezakljuceni"
        Me.btnNezakljuceni.UseCompatibleTextRendering = True
        Me.btnNezakljuceni.UseVisualStyleBackColor = False
        '
        'btnIzlaz
        '
        Me.btnIzlaz.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIzlaz.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnIzlaz, "btnIzlaz")
        Me.btnIzlaz.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnIzlaz.Name = "btnIzlaz"
        Me.btnIzlaz.UseCompatibleTextRendering = True
        Me.btnIzlaz.UseVisualStyleBackColor = False
        '
        'frmPregledRacunaOdabir
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnIzlaz)
        Me.Controls.Add(Me.btnZakljuceni)
        Me.Controls.Add(Me.btnNezakljuceni)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmPregledRacunaOdabir"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnZakljuceni As System.Windows.Forms.Button
    Friend WithEvents btnNezakljuceni As System.Windows.Forms.Button
    Friend WithEvents btnIzlaz As System.Windows.Forms.Button
End Class
