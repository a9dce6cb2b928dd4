<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNeposlaniFiskalniRacuni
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNeposlaniFiskalniRacuni))
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.lblPoruka = New System.Windows.Forms.Label()
        Me.prog = New System.Windows.Forms.ProgressBar()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblPoslanotxt = New System.Windows.Forms.Label()
        Me.lblNePoslanotxt = New System.Windows.Forms.Label()
        Me.lblPoslano = New System.Windows.Forms.Label()
        Me.lblNePoslano = New System.Windows.Forms.Label()
        Me.btnIzlaz = New CButtonLib.CButton()
        Me.btnOK = New CButtonLib.CButton()
        Me.SuspendLayout()
        '
        'lblPoruka
        '
        resources.ApplyResources(Me.lblPoruka, "lblPoruka")
        Me.lblPoruka.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPoruka.Name = "lblPoruka"
        '
        'prog
        '
        resources.ApplyResources(Me.prog, "prog")
        Me.prog.Name = "prog"
        '
        'lblStatus
        '
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStatus.Name = "lblStatus"
        '
        'lblPoslanotxt
        '
        resources.ApplyResources(Me.lblPoslanotxt, "lblPoslanotxt")
        Me.lblPoslanotxt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPoslanotxt.Name = "lblPoslanotxt"
        '
        'lblNePoslanotxt
        '
        resources.ApplyResources(Me.lblNePoslanotxt, "lblNePoslanotxt")
        Me.lblNePoslanotxt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNePoslanotxt.Name = "lblNePoslanotxt"
        '
        'lblPoslano
        '
        resources.ApplyResources(Me.lblPoslano, "lblPoslano")
        Me.lblPoslano.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPoslano.Name = "lblPoslano"
        '
        'lblNePoslano
        '
        resources.ApplyResources(Me.lblNePoslano, "lblNePoslano")
        Me.lblNePoslano.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNePoslano.Name = "lblNePoslano"
        '
        'btnIzlaz
        '
        Me.btnIzlaz.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 1.0!}
        Me.btnIzlaz.ColorFillBlend = cBlendItems1
        Me.btnIzlaz.Corners.All = CType(10, Short)
        Me.btnIzlaz.Corners.LowerLeft = CType(10, Short)
        Me.btnIzlaz.Corners.LowerRight = CType(10, Short)
        Me.btnIzlaz.Corners.UpperLeft = CType(10, Short)
        Me.btnIzlaz.Corners.UpperRight = CType(10, Short)
        Me.btnIzlaz.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIzlaz.DesignerSelected = False
        Me.btnIzlaz.FillType = CButtonLib.CButton.eFillType.Radial
        Me.btnIzlaz.FocalPoints.CenterPtX = 0.4899329!
        Me.btnIzlaz.FocalPoints.CenterPtY = 0.509434!
        Me.btnIzlaz.FocalPoints.FocusPtX = 0.05369128!
        Me.btnIzlaz.FocalPoints.FocusPtY = 0.5283019!
        Me.btnIzlaz.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnIzlaz.Image = My.Resources.Resources.delete2
        Me.btnIzlaz.ImageIndex = 0
        Me.btnIzlaz.ImageSize = New System.Drawing.Size(32, 32)
        resources.ApplyResources(Me.btnIzlaz, "btnIzlaz")
        Me.btnIzlaz.Name = "btnIzlaz"
        Me.btnIzlaz.TextShadow = System.Drawing.Color.Black
        '
        'btnOK
        '
        Me.btnOK.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 0.7173913!, 0.9503106!, 0.984472!, 1.0!}
        Me.btnOK.ColorFillBlend = cBlendItems2
        Me.btnOK.Corners.All = CType(10, Short)
        Me.btnOK.Corners.LowerLeft = CType(10, Short)
        Me.btnOK.Corners.LowerRight = CType(10, Short)
        Me.btnOK.Corners.UpperLeft = CType(10, Short)
        Me.btnOK.Corners.UpperRight = CType(10, Short)
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.DesignerSelected = False
        Me.btnOK.FillType = CButtonLib.CButton.eFillType.Radial
        Me.btnOK.FocalPoints.CenterPtX = 0.4899329!
        Me.btnOK.FocalPoints.CenterPtY = 0.5471698!
        Me.btnOK.FocalPoints.FocusPtY = 0.4528302!
        Me.btnOK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOK.Image = My.Resources.Resources.document_exchange
        Me.btnOK.ImageIndex = 0
        Me.btnOK.ImageSize = New System.Drawing.Size(32, 32)
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TextShadow = System.Drawing.Color.Black
        '
        'frmNeposlaniFiskalniRacuni
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnIzlaz)
        Me.Controls.Add(Me.lblNePoslano)
        Me.Controls.Add(Me.lblPoslano)
        Me.Controls.Add(Me.lblNePoslanotxt)
        Me.Controls.Add(Me.lblPoslanotxt)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.prog)
        Me.Controls.Add(Me.lblPoruka)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmNeposlaniFiskalniRacuni"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As CButtonLib.CButton
    Friend WithEvents lblPoruka As System.Windows.Forms.Label
    Friend WithEvents btnIzlaz As CButtonLib.CButton
    Friend WithEvents prog As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblPoslanotxt As System.Windows.Forms.Label
    Friend WithEvents lblNePoslanotxt As System.Windows.Forms.Label
    Friend WithEvents lblPoslano As System.Windows.Forms.Label
    Friend WithEvents lblNePoslano As System.Windows.Forms.Label
End Class
