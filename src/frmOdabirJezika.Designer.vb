<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOdabirJezika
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
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOdabirJezika))
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.btnCroatian = New CButtonLib.CButton()
        Me.btnBosnian = New CButtonLib.CButton()
        Me.btnSlovenian = New CButtonLib.CButton()
        Me.btnSerbian = New CButtonLib.CButton()
        Me.btnEnglish = New CButtonLib.CButton()
        Me.btnRumunjska = New CButtonLib.CButton()
        Me.SuspendLayout()
        '
        'btnCroatian
        '
        Me.btnCroatian.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnCroatian.ColorFillBlend = cBlendItems1
        Me.btnCroatian.Corners.All = CType(10, Short)
        Me.btnCroatian.Corners.LowerLeft = CType(10, Short)
        Me.btnCroatian.Corners.LowerRight = CType(10, Short)
        Me.btnCroatian.Corners.UpperLeft = CType(10, Short)
        Me.btnCroatian.Corners.UpperRight = CType(10, Short)
        Me.btnCroatian.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCroatian.DesignerSelected = True
        Me.btnCroatian.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnCroatian.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnCroatian.FocalPoints.CenterPtX = 0.0!
        Me.btnCroatian.FocalPoints.CenterPtY = 0.0!
        resources.ApplyResources(Me.btnCroatian, "btnCroatian")
        Me.btnCroatian.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnCroatian.Image = My.Resources.Resources.flag_croatia
        Me.btnCroatian.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCroatian.ImageIndex = 0
        Me.btnCroatian.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnCroatian.Name = "btnCroatian"
        Me.btnCroatian.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnCroatian.SideImageBehindText = False
        Me.btnCroatian.TabStop = False
        Me.btnCroatian.TextShadowShow = False
        '
        'btnBosnian
        '
        Me.btnBosnian.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnBosnian.ColorFillBlend = cBlendItems2
        Me.btnBosnian.Corners.All = CType(10, Short)
        Me.btnBosnian.Corners.LowerLeft = CType(10, Short)
        Me.btnBosnian.Corners.LowerRight = CType(10, Short)
        Me.btnBosnian.Corners.UpperLeft = CType(10, Short)
        Me.btnBosnian.Corners.UpperRight = CType(10, Short)
        Me.btnBosnian.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBosnian.DesignerSelected = False
        Me.btnBosnian.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnBosnian.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnBosnian.FocalPoints.CenterPtX = 0.0!
        Me.btnBosnian.FocalPoints.CenterPtY = 0.0!
        resources.ApplyResources(Me.btnBosnian, "btnBosnian")
        Me.btnBosnian.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnBosnian.Image = My.Resources.Resources.flag_bosnia_and_herzegovina
        Me.btnBosnian.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBosnian.ImageIndex = 0
        Me.btnBosnian.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnBosnian.Name = "btnBosnian"
        Me.btnBosnian.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnBosnian.SideImageBehindText = False
        Me.btnBosnian.TabStop = False
        Me.btnBosnian.TextShadowShow = False
        '
        'btnSlovenian
        '
        Me.btnSlovenian.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnSlovenian.ColorFillBlend = cBlendItems3
        Me.btnSlovenian.Corners.All = CType(10, Short)
        Me.btnSlovenian.Corners.LowerLeft = CType(10, Short)
        Me.btnSlovenian.Corners.LowerRight = CType(10, Short)
        Me.btnSlovenian.Corners.UpperLeft = CType(10, Short)
        Me.btnSlovenian.Corners.UpperRight = CType(10, Short)
        Me.btnSlovenian.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSlovenian.DesignerSelected = False
        Me.btnSlovenian.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnSlovenian.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnSlovenian.FocalPoints.CenterPtX = 0.0!
        Me.btnSlovenian.FocalPoints.CenterPtY = 0.0!
        resources.ApplyResources(Me.btnSlovenian, "btnSlovenian")
        Me.btnSlovenian.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnSlovenian.Image = My.Resources.Resources.flag_slovenia
        Me.btnSlovenian.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSlovenian.ImageIndex = 0
        Me.btnSlovenian.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnSlovenian.Name = "btnSlovenian"
        Me.btnSlovenian.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSlovenian.SideImageBehindText = False
        Me.btnSlovenian.TabStop = False
        Me.btnSlovenian.TextShadowShow = False
        '
        'btnSerbian
        '
        Me.btnSerbian.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnSerbian.ColorFillBlend = cBlendItems4
        Me.btnSerbian.Corners.All = CType(10, Short)
        Me.btnSerbian.Corners.LowerLeft = CType(10, Short)
        Me.btnSerbian.Corners.LowerRight = CType(10, Short)
        Me.btnSerbian.Corners.UpperLeft = CType(10, Short)
        Me.btnSerbian.Corners.UpperRight = CType(10, Short)
        Me.btnSerbian.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSerbian.DesignerSelected = False
        Me.btnSerbian.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnSerbian.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnSerbian.FocalPoints.CenterPtX = 0.0!
        Me.btnSerbian.FocalPoints.CenterPtY = 0.0!
        resources.ApplyResources(Me.btnSerbian, "btnSerbian")
        Me.btnSerbian.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnSerbian.Image = My.Resources.Resources.flag_serbia_montenegro
        Me.btnSerbian.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSerbian.ImageIndex = 0
        Me.btnSerbian.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnSerbian.Name = "btnSerbian"
        Me.btnSerbian.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSerbian.SideImageBehindText = False
        Me.btnSerbian.TabStop = False
        Me.btnSerbian.TextShadowShow = False
        '
        'btnEnglish
        '
        Me.btnEnglish.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems5.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnEnglish.ColorFillBlend = cBlendItems5
        Me.btnEnglish.Corners.All = CType(10, Short)
        Me.btnEnglish.Corners.LowerLeft = CType(10, Short)
        Me.btnEnglish.Corners.LowerRight = CType(10, Short)
        Me.btnEnglish.Corners.UpperLeft = CType(10, Short)
        Me.btnEnglish.Corners.UpperRight = CType(10, Short)
        Me.btnEnglish.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEnglish.DesignerSelected = False
        Me.btnEnglish.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnEnglish.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnEnglish.FocalPoints.CenterPtX = 0.0!
        Me.btnEnglish.FocalPoints.CenterPtY = 0.0!
        resources.ApplyResources(Me.btnEnglish, "btnEnglish")
        Me.btnEnglish.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnEnglish.Image = My.Resources.Resources.flag_great_britain
        Me.btnEnglish.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEnglish.ImageIndex = 0
        Me.btnEnglish.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnEnglish.Name = "btnEnglish"
        Me.btnEnglish.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnEnglish.SideImageBehindText = False
        Me.btnEnglish.TabStop = False
        Me.btnEnglish.TextShadowShow = False
        '
        'btnRumunjska
        '
        Me.btnRumunjska.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems6.iPoint = New Single() {0.0!, 0.4876543!, 1.0!}
        Me.btnRumunjska.ColorFillBlend = cBlendItems6
        Me.btnRumunjska.Corners.All = CType(10, Short)
        Me.btnRumunjska.Corners.LowerLeft = CType(10, Short)
        Me.btnRumunjska.Corners.LowerRight = CType(10, Short)
        Me.btnRumunjska.Corners.UpperLeft = CType(10, Short)
        Me.btnRumunjska.Corners.UpperRight = CType(10, Short)
        Me.btnRumunjska.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRumunjska.DesignerSelected = False
        Me.btnRumunjska.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnRumunjska.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnRumunjska.FocalPoints.CenterPtX = 0.0!
        Me.btnRumunjska.FocalPoints.CenterPtY = 0.0!
        resources.ApplyResources(Me.btnRumunjska, "btnRumunjska")
        Me.btnRumunjska.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnRumunjska.Image = My.Resources.Resources.flag_romania
        Me.btnRumunjska.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRumunjska.ImageIndex = 0
        Me.btnRumunjska.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnRumunjska.Name = "btnRumunjska"
        Me.btnRumunjska.SideImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRumunjska.SideImageBehindText = False
        Me.btnRumunjska.TabStop = False
        Me.btnRumunjska.TextShadowShow = False
        '
        'frmOdabirJezika
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnRumunjska)
        Me.Controls.Add(Me.btnEnglish)
        Me.Controls.Add(Me.btnSerbian)
        Me.Controls.Add(Me.btnSlovenian)
        Me.Controls.Add(Me.btnBosnian)
        Me.Controls.Add(Me.btnCroatian)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmOdabirJezika"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCroatian As CButtonLib.CButton
    Friend WithEvents btnBosnian As CButtonLib.CButton
    Friend WithEvents btnSlovenian As CButtonLib.CButton
    Friend WithEvents btnSerbian As CButtonLib.CButton
    Friend WithEvents btnEnglish As CButtonLib.CButton
    Friend WithEvents btnRumunjska As CButtonLib.CButton
End Class
