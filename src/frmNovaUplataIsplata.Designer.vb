<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNovaUplataIsplata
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNovaUplataIsplata))
        Dim CBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.lblVrsta = New System.Windows.Forms.Label()
        Me.btnKraj = New CButtonLib.CButton()
        Me.btnSpremi = New CButtonLib.CButton()
        Me.txtOpis = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CButton1 = New CButtonLib.CButton()
        Me.SuspendLayout()
        '
        'lblVrsta
        '
        resources.ApplyResources(Me.lblVrsta, "lblVrsta")
        Me.lblVrsta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblVrsta.Name = "lblVrsta"
        '
        'btnKraj
        '
        Me.btnKraj.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems1.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnKraj.ColorFillBlend = CBlendItems1
        Me.btnKraj.Corners.All = CType(10, Short)
        Me.btnKraj.Corners.LowerLeft = CType(10, Short)
        Me.btnKraj.Corners.LowerRight = CType(10, Short)
        Me.btnKraj.Corners.UpperLeft = CType(10, Short)
        Me.btnKraj.Corners.UpperRight = CType(10, Short)
        Me.btnKraj.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnKraj.DesignerSelected = False
        Me.btnKraj.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnKraj.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnKraj.FocalPoints.CenterPtX = 0.5075758!
        Me.btnKraj.FocalPoints.CenterPtY = 0.4918033!
        resources.ApplyResources(Me.btnKraj, "btnKraj")
        Me.btnKraj.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnKraj.Image = My.Resources.Resources.MMX_ARROW_LEFT
        Me.btnKraj.ImageIndex = 0
        Me.btnKraj.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnKraj.Name = "btnKraj"
        Me.btnKraj.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnKraj.TabStop = False
        Me.btnKraj.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSpremi
        '
        Me.btnSpremi.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        CBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btnSpremi.ColorFillBlend = CBlendItems2
        Me.btnSpremi.Corners.All = CType(6, Short)
        Me.btnSpremi.Corners.LowerLeft = CType(6, Short)
        Me.btnSpremi.Corners.LowerRight = CType(6, Short)
        Me.btnSpremi.Corners.UpperLeft = CType(6, Short)
        Me.btnSpremi.Corners.UpperRight = CType(6, Short)
        Me.btnSpremi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSpremi.DesignerSelected = False
        Me.btnSpremi.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnSpremi.FocalPoints.CenterPtX = 0.5227273!
        Me.btnSpremi.FocalPoints.CenterPtY = 0.4925373!
        Me.btnSpremi.FocalPoints.FocusPtX = 1.0!
        Me.btnSpremi.FocalPoints.FocusPtY = 0.4776119!
        resources.ApplyResources(Me.btnSpremi, "btnSpremi")
        Me.btnSpremi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSpremi.Image = My.Resources.Resources.ok
        Me.btnSpremi.ImageIndex = 0
        Me.btnSpremi.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnSpremi.Name = "btnSpremi"
        Me.btnSpremi.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSpremi.SideImageSize = New System.Drawing.Size(32, 32)
        Me.btnSpremi.TextShadow = System.Drawing.Color.White
        '
        'txtOpis
        '
        resources.ApplyResources(Me.txtOpis, "txtOpis")
        Me.txtOpis.Name = "txtOpis"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'CButton1
        '
        Me.CButton1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        CBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems3.iPoint = New Single() {0.0!, 1.0!}
        Me.CButton1.ColorFillBlend = CBlendItems3
        Me.CButton1.Corners.All = CType(6, Short)
        Me.CButton1.Corners.LowerLeft = CType(6, Short)
        Me.CButton1.Corners.LowerRight = CType(6, Short)
        Me.CButton1.Corners.UpperLeft = CType(6, Short)
        Me.CButton1.Corners.UpperRight = CType(6, Short)
        Me.CButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CButton1.DesignerSelected = False
        Me.CButton1.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.CButton1.FocalPoints.CenterPtX = 0.5227273!
        Me.CButton1.FocalPoints.CenterPtY = 0.4925373!
        Me.CButton1.FocalPoints.FocusPtX = 1.0!
        Me.CButton1.FocalPoints.FocusPtY = 0.4776119!
        resources.ApplyResources(Me.CButton1, "CButton1")
        Me.CButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CButton1.ImageIndex = 0
        Me.CButton1.ImageSize = New System.Drawing.Size(32, 32)
        Me.CButton1.Name = "CButton1"
        Me.CButton1.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CButton1.SideImageSize = New System.Drawing.Size(32, 32)
        Me.CButton1.TextShadow = System.Drawing.Color.White
        '
        'frmNovaUplataIsplata
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.CButton1)
        Me.Controls.Add(Me.txtOpis)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSpremi)
        Me.Controls.Add(Me.btnKraj)
        Me.Controls.Add(Me.lblVrsta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNovaUplataIsplata"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblVrsta As System.Windows.Forms.Label
    Friend WithEvents btnKraj As CButtonLib.CButton
    Friend WithEvents btnSpremi As CButtonLib.CButton
    Friend WithEvents txtOpis As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CButton1 As CButtonLib.CButton
End Class
