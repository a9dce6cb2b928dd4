<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_iznos_u_valuti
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
        Me.lblIznos = New System.Windows.Forms.Label()
        Me.lblIznosValuta = New System.Windows.Forms.Label()
        Me.lblTecaj = New System.Windows.Forms.Label()
        Me.btnOdustani = New CButtonLib.CButton()
        Me.SuspendLayout()
        '
        'lblIznos
        '
        Me.lblIznos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIznos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblIznos.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.lblIznos.Location = New System.Drawing.Point(12, 12)
        Me.lblIznos.Name = "lblIznos"
        Me.lblIznos.Size = New System.Drawing.Size(396, 40)
        Me.lblIznos.TabIndex = 0
        Me.lblIznos.Text = ""
        '
        'lblIznosValuta
        '
        Me.lblIznosValuta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIznosValuta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblIznosValuta.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.lblIznosValuta.Location = New System.Drawing.Point(12, 60)
        Me.lblIznosValuta.Name = "lblIznosValuta"
        Me.lblIznosValuta.Size = New System.Drawing.Size(396, 40)
        Me.lblIznosValuta.TabIndex = 1
        Me.lblIznosValuta.Text = ""
        '
        'lblTecaj
        '
        Me.lblTecaj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTecaj.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTecaj.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.lblTecaj.Location = New System.Drawing.Point(12, 106)
        Me.lblTecaj.Name = "lblTecaj"
        Me.lblTecaj.Size = New System.Drawing.Size(396, 22)
        Me.lblTecaj.TabIndex = 2
        Me.lblTecaj.Text = ""
        '
        'btnOdustani
        '
        Me.btnOdustani.BorderColor = System.Drawing.Color.PaleGoldenrod
        Me.btnOdustani.ColorFillSolid = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btnOdustani.Corners.All = CType(10, Short)
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.Location = New System.Drawing.Point(288, 140)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.Size = New System.Drawing.Size(120, 56)
        Me.btnOdustani.TabIndex = 3
        Me.btnOdustani.Text = "ZATVORI"
        '
        'frm_iznos_u_valuti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(420, 208)
        Me.Controls.Add(Me.lblIznos)
        Me.Controls.Add(Me.lblIznosValuta)
        Me.Controls.Add(Me.lblTecaj)
        Me.Controls.Add(Me.btnOdustani)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_iznos_u_valuti"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Iznos u valuti"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblIznos As System.Windows.Forms.Label
    Friend WithEvents lblIznosValuta As System.Windows.Forms.Label
    Friend WithEvents lblTecaj As System.Windows.Forms.Label
    Friend WithEvents btnOdustani As CButtonLib.CButton
End Class
