<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDokumentiZaCentralu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDokumentiZaCentralu))
        Me.btnPovrat = New System.Windows.Forms.Button()
        Me.btnNarucivanje = New System.Windows.Forms.Button()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.btnInventura = New System.Windows.Forms.Button()
        Me.chkFunk = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'btnPovrat
        '
        Me.btnPovrat.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPovrat.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPovrat, "btnPovrat")
        Me.btnPovrat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPovrat.Name = "btnPovrat"
        Me.btnPovrat.UseVisualStyleBackColor = False
        '
        'btnNarucivanje
        '
        Me.btnNarucivanje.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNarucivanje.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNarucivanje, "btnNarucivanje")
        Me.btnNarucivanje.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNarucivanje.Name = "btnNarucivanje"
        Me.btnNarucivanje.UseVisualStyleBackColor = False
        '
        'btnOdustani
        '
        Me.btnOdustani.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'btnInventura
        '
        Me.btnInventura.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnInventura.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnInventura, "btnInventura")
        Me.btnInventura.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInventura.Name = "btnInventura"
        Me.btnInventura.UseVisualStyleBackColor = False
        '
        'chkFunk
        '
        resources.ApplyResources(Me.chkFunk, "chkFunk")
        Me.chkFunk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkFunk.Name = "chkFunk"
        Me.chkFunk.UseVisualStyleBackColor = True
        '
        'frmDokumentiZaCentralu
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.chkFunk)
        Me.Controls.Add(Me.btnInventura)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnNarucivanje)
        Me.Controls.Add(Me.btnPovrat)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmDokumentiZaCentralu"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnPovrat As System.Windows.Forms.Button
    Friend WithEvents btnNarucivanje As System.Windows.Forms.Button
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents btnInventura As System.Windows.Forms.Button
    Friend WithEvents chkFunk As System.Windows.Forms.CheckBox
End Class
