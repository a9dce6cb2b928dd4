<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaticniPodaciTRG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaticniPodaciTRG))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboFunk = New System.Windows.Forms.ComboBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnESC = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        'Label1
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label1.Name = "Label1"
        'cboFunk
        Me.cboFunk.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cboFunk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboFunk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboFunk, "cboFunk")
        Me.cboFunk.ForeColor = System.Drawing.Color.MidnightBlue
        Me.cboFunk.FormattingEnabled = True
        Me.cboFunk.Items.AddRange(New Object() {resources.GetString("cboFunk.Items"), resources.GetString("cboFunk.Items1"), resources.GetString("cboFunk.Items2"), resources.GetString("cboFunk.Items3"), resources.GetString("cboFunk.Items4"), resources.GetString("cboFunk.Items5"), resources.GetString("cboFunk.Items6"), resources.GetString("cboFunk.Items7"), resources.GetString("cboFunk.Items8"), resources.GetString("cboFunk.Items9")})
        Me.cboFunk.Name = "cboFunk"
        'btnOK
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnOK.Image = My.Resources.Resources.ok
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        'btnESC
        resources.ApplyResources(Me.btnESC, "btnESC")
        Me.btnESC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnESC.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnESC.Image = My.Resources.Resources._stop
        Me.btnESC.Name = "btnESC"
        Me.btnESC.UseVisualStyleBackColor = True
        'frmMaticniPodaciTRG
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ControlBox = False
        Me.Controls.Add(Me.btnESC)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.cboFunk)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaticniPodaciTRG"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboFunk As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnESC As System.Windows.Forms.Button
End Class
