<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportImportCent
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportImportCent))
        Dim NewBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim NewBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim NewBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim NewBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.btnIzlaz = New CButtonLib.CButton()
        Me.btnArtikli = New CButtonLib.CButton()
        Me.btnExportCent = New CButtonLib.CButton()
        Me.btnImportCent = New CButtonLib.CButton()
        Me.SuspendLayout()
        '
        'btnIzlaz
        '
        Me.btnIzlaz.BorderColor = System.Drawing.Color.PaleGoldenrod
        NewBlendItems1.iColor = New Global.System.Drawing.Color() {Global.System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), Global.System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        NewBlendItems1.iPoint = New Single() {0!, 1.0!}
        Me.btnIzlaz.ColorFillBlend = NewBlendItems1
        Me.btnIzlaz.Corners.All = CType(10, Short)
        Me.btnIzlaz.Corners.LowerLeft = CType(10, Short)
        Me.btnIzlaz.Corners.LowerRight = CType(10, Short)
        Me.btnIzlaz.Corners.UpperLeft = CType(10, Short)
        Me.btnIzlaz.Corners.UpperRight = CType(10, Short)
        Me.btnIzlaz.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIzlaz.DesignerSelected = False
        Me.btnIzlaz.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnIzlaz.FocalPoints.CenterPtX = 0.4461538!
        Me.btnIzlaz.FocalPoints.CenterPtY = 0.4878049!
        Me.btnIzlaz.FocalPoints.FocusPtX = 0.4615385!
        Me.btnIzlaz.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnIzlaz, "btnIzlaz")
        Me.btnIzlaz.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnIzlaz.ImageIndex = 0
        Me.btnIzlaz.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnIzlaz.Name = "btnIzlaz"
        Me.btnIzlaz.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnArtikli
        '
        Me.btnArtikli.BorderColor = System.Drawing.Color.PaleGoldenrod
        NewBlendItems2.iColor = New Global.System.Drawing.Color() {Global.System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), Global.System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        NewBlendItems2.iPoint = New Single() {0!, 1.0!}
        Me.btnArtikli.ColorFillBlend = NewBlendItems2
        Me.btnArtikli.Corners.All = CType(10, Short)
        Me.btnArtikli.Corners.LowerLeft = CType(10, Short)
        Me.btnArtikli.Corners.LowerRight = CType(10, Short)
        Me.btnArtikli.Corners.UpperLeft = CType(10, Short)
        Me.btnArtikli.Corners.UpperRight = CType(10, Short)
        Me.btnArtikli.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnArtikli.DesignerSelected = False
        Me.btnArtikli.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnArtikli.FocalPoints.CenterPtX = 0.4461538!
        Me.btnArtikli.FocalPoints.CenterPtY = 0.4878049!
        Me.btnArtikli.FocalPoints.FocusPtX = 0.4615385!
        Me.btnArtikli.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnArtikli, "btnArtikli")
        Me.btnArtikli.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnArtikli.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnArtikli.ImageIndex = 0
        Me.btnArtikli.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnArtikli.Name = "btnArtikli"
        Me.btnArtikli.SideImage = Global.SmartPOS.My.Resources.Resources.view_save
        Me.btnArtikli.SideImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnArtikli.SideImageSize = New System.Drawing.Size(64, 64)
        Me.btnArtikli.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnExportCent
        '
        Me.btnExportCent.BorderColor = System.Drawing.Color.PaleGoldenrod
        NewBlendItems3.iColor = New Global.System.Drawing.Color() {Global.System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), Global.System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        NewBlendItems3.iPoint = New Single() {0!, 1.0!}
        Me.btnExportCent.ColorFillBlend = NewBlendItems3
        Me.btnExportCent.Corners.All = CType(10, Short)
        Me.btnExportCent.Corners.LowerLeft = CType(10, Short)
        Me.btnExportCent.Corners.LowerRight = CType(10, Short)
        Me.btnExportCent.Corners.UpperLeft = CType(10, Short)
        Me.btnExportCent.Corners.UpperRight = CType(10, Short)
        Me.btnExportCent.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExportCent.DesignerSelected = False
        Me.btnExportCent.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnExportCent.FocalPoints.CenterPtX = 0.4461538!
        Me.btnExportCent.FocalPoints.CenterPtY = 0.4878049!
        Me.btnExportCent.FocalPoints.FocusPtX = 0.4615385!
        Me.btnExportCent.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnExportCent, "btnExportCent")
        Me.btnExportCent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnExportCent.ImageIndex = 0
        Me.btnExportCent.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnExportCent.Name = "btnExportCent"
        Me.btnExportCent.SideImage = Global.SmartPOS.My.Resources.Resources.forward
        Me.btnExportCent.SideImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnExportCent.SideImageSize = New System.Drawing.Size(64, 64)
        Me.btnExportCent.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnImportCent
        '
        Me.btnImportCent.BorderColor = System.Drawing.Color.PaleGoldenrod
        NewBlendItems4.iColor = New Global.System.Drawing.Color() {Global.System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), Global.System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        NewBlendItems4.iPoint = New Single() {0!, 1.0!}
        Me.btnImportCent.ColorFillBlend = NewBlendItems4
        Me.btnImportCent.Corners.All = CType(10, Short)
        Me.btnImportCent.Corners.LowerLeft = CType(10, Short)
        Me.btnImportCent.Corners.LowerRight = CType(10, Short)
        Me.btnImportCent.Corners.UpperLeft = CType(10, Short)
        Me.btnImportCent.Corners.UpperRight = CType(10, Short)
        Me.btnImportCent.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImportCent.DesignerSelected = False
        Me.btnImportCent.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnImportCent.FocalPoints.CenterPtX = 0.4461538!
        Me.btnImportCent.FocalPoints.CenterPtY = 0.4878049!
        Me.btnImportCent.FocalPoints.FocusPtX = 0.4615385!
        Me.btnImportCent.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnImportCent, "btnImportCent")
        Me.btnImportCent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnImportCent.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnImportCent.ImageIndex = 0
        Me.btnImportCent.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnImportCent.Name = "btnImportCent"
        Me.btnImportCent.SideImage = Global.SmartPOS.My.Resources.Resources.down
        Me.btnImportCent.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnImportCent.SideImageSize = New System.Drawing.Size(64, 64)
        Me.btnImportCent.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'frmExportImportCent
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnArtikli)
        Me.Controls.Add(Me.btnIzlaz)
        Me.Controls.Add(Me.btnExportCent)
        Me.Controls.Add(Me.btnImportCent)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmExportImportCent"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnImportCent As CButtonLib.CButton
    Friend WithEvents btnExportCent As CButtonLib.CButton
    Friend WithEvents btnIzlaz As CButtonLib.CButton
    Friend WithEvents btnArtikli As CButtonLib.CButton
End Class
