<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_prepaid_nema_sredstava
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
        Me.components = New System.ComponentModel.Container()
        Dim cBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_prepaid_nema_sredstava))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSaldo = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnKraj = New CButtonLib.CButton()
        Me.btnRacun = New CButtonLib.CButton()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Yellow
        Me.Label1.Location = New System.Drawing.Point(183, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(702, 37)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "NEDOVOLJNO SREDSTAVA NA KARTICI !!!"
        '
        'lblSaldo
        '
        Me.lblSaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSaldo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSaldo.Location = New System.Drawing.Point(183, 55)
        Me.lblSaldo.Name = "lblSaldo"
        Me.lblSaldo.Size = New System.Drawing.Size(702, 37)
        Me.lblSaldo.TabIndex = 1
        Me.lblSaldo.Text = "(Saldo kartice: 150,00 kn)"
        Me.lblSaldo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Yellow
        Me.Label3.Location = New System.Drawing.Point(449, 378)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(439, 37)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "PLAĆANJE GOTOVINOM ?"
        '
        'btnKraj
        '
        Me.btnKraj.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnKraj.ColorFillBlend = cBlendItems3
        Me.btnKraj.Corners.LowerLeft = 20
        Me.btnKraj.Corners.LowerRight = 10
        Me.btnKraj.Corners.UpperLeft = 20
        Me.btnKraj.Corners.UpperRight = 10
        Me.btnKraj.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnKraj.DesignerSelected = False
        Me.btnKraj.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnKraj.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnKraj.FocalPoints.CenterPtY = 0.5052631!
        Me.btnKraj.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btnKraj.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnKraj.Image = My.Resources.Resources.MMX_ARROW_LEFT
        Me.btnKraj.ImageIndex = 0
        Me.btnKraj.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnKraj.Location = New System.Drawing.Point(12, 18)
        Me.btnKraj.Name = "btnKraj"
        Me.btnKraj.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnKraj.Size = New System.Drawing.Size(138, 570)
        Me.btnKraj.TabIndex = 167
        Me.btnKraj.TabStop = False
        Me.btnKraj.Text = ""
        Me.btnKraj.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnRacun
        '
        Me.btnRacun.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRacun.BorderColor = System.Drawing.Color.Silver
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0.0!, 0.5465838!, 1.0!}
        Me.btnRacun.ColorFillBlend = cBlendItems4
        Me.btnRacun.Corners.LowerLeft = 10
        Me.btnRacun.Corners.LowerRight = 20
        Me.btnRacun.Corners.UpperLeft = 10
        Me.btnRacun.Corners.UpperRight = 20
        Me.btnRacun.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRacun.DesignerSelected = False
        Me.btnRacun.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnRacun.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnRacun.FocalPoints.CenterPtX = 0.5153846!
        Me.btnRacun.FocalPoints.CenterPtY = 0.4927536!
        Me.btnRacun.FocalPoints.FocusPtX = 0.05357143!
        Me.btnRacun.FocalPoints.FocusPtY = 0.04918033!
        Me.btnRacun.Image = My.Resources.Resources.cash2
        Me.btnRacun.ImageIndex = 0
        Me.btnRacun.ImageSize = New System.Drawing.Size(128, 64)
        Me.btnRacun.Location = New System.Drawing.Point(616, 439)
        Me.btnRacun.Name = "btnRacun"
        Me.btnRacun.Size = New System.Drawing.Size(260, 138)
        Me.btnRacun.TabIndex = 169
        Me.btnRacun.TabStop = False
        Me.btnRacun.Tag = "0"
        Me.btnRacun.Text = ""
        '
        'frm_prepaid_nema_sredstava
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.btnRacun)
        Me.Controls.Add(Me.btnKraj)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblSaldo)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_prepaid_nema_sredstava"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frm_prepaid_nema_sredstava"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSaldo As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnKraj As CButtonLib.CButton
    Friend WithEvents btnRacun As CButtonLib.CButton
End Class
