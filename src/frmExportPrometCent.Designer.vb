<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportPrometCent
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportPrometCent))
        Dim CBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtOd = New System.Windows.Forms.TextBox()
        Me.btnOdustani = New CButtonLib.CButton()
        Me.btnPotvrdi = New CButtonLib.CButton()
        Me.btnOd = New CButtonLib.CButton()
        Me.btnDo = New CButtonLib.CButton()
        Me.SuspendLayout()
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'txtDo
        '
        resources.ApplyResources(Me.txtDo, "txtDo")
        Me.txtDo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDo.Name = "txtDo"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'txtOd
        '
        resources.ApplyResources(Me.txtOd, "txtOd")
        Me.txtOd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOd.Name = "txtOd"
        '
        'btnOdustani
        '
        Me.btnOdustani.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems1.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdustani.ColorFillBlend = CBlendItems1
        Me.btnOdustani.Corners.All = CType(10, Short)
        Me.btnOdustani.Corners.LowerLeft = CType(10, Short)
        Me.btnOdustani.Corners.LowerRight = CType(10, Short)
        Me.btnOdustani.Corners.UpperLeft = CType(10, Short)
        Me.btnOdustani.Corners.UpperRight = CType(10, Short)
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.DesignerSelected = False
        Me.btnOdustani.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnOdustani.FocalPoints.CenterPtX = 0.448!
        Me.btnOdustani.FocalPoints.CenterPtY = 0.6037736!
        Me.btnOdustani.FocalPoints.FocusPtX = 0.4615385!
        Me.btnOdustani.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOdustani.ImageIndex = 0
        Me.btnOdustani.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnPotvrdi
        '
        Me.btnPotvrdi.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btnPotvrdi.ColorFillBlend = CBlendItems2
        Me.btnPotvrdi.Corners.All = CType(10, Short)
        Me.btnPotvrdi.Corners.LowerLeft = CType(10, Short)
        Me.btnPotvrdi.Corners.LowerRight = CType(10, Short)
        Me.btnPotvrdi.Corners.UpperLeft = CType(10, Short)
        Me.btnPotvrdi.Corners.UpperRight = CType(10, Short)
        Me.btnPotvrdi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPotvrdi.DesignerSelected = False
        Me.btnPotvrdi.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnPotvrdi.FocalPoints.CenterPtX = 0.472!
        Me.btnPotvrdi.FocalPoints.CenterPtY = 0.5471698!
        Me.btnPotvrdi.FocalPoints.FocusPtX = 0.4615385!
        Me.btnPotvrdi.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnPotvrdi, "btnPotvrdi")
        Me.btnPotvrdi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPotvrdi.ImageIndex = 0
        Me.btnPotvrdi.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnPotvrdi.Name = "btnPotvrdi"
        Me.btnPotvrdi.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnOd
        '
        Me.btnOd.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems3.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOd.ColorFillBlend = CBlendItems3
        Me.btnOd.Corners.All = CType(10, Short)
        Me.btnOd.Corners.LowerLeft = CType(10, Short)
        Me.btnOd.Corners.LowerRight = CType(10, Short)
        Me.btnOd.Corners.UpperLeft = CType(10, Short)
        Me.btnOd.Corners.UpperRight = CType(10, Short)
        Me.btnOd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOd.DesignerSelected = False
        Me.btnOd.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnOd.FocalPoints.CenterPtX = 0.472!
        Me.btnOd.FocalPoints.CenterPtY = 0.5471698!
        Me.btnOd.FocalPoints.FocusPtX = 0.4615385!
        Me.btnOd.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnOd, "btnOd")
        Me.btnOd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOd.ImageIndex = 0
        Me.btnOd.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOd.Name = "btnOd"
        Me.btnOd.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnDo
        '
        Me.btnDo.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems4.iPoint = New Single() {0.0!, 1.0!}
        Me.btnDo.ColorFillBlend = CBlendItems4
        Me.btnDo.Corners.All = CType(10, Short)
        Me.btnDo.Corners.LowerLeft = CType(10, Short)
        Me.btnDo.Corners.LowerRight = CType(10, Short)
        Me.btnDo.Corners.UpperLeft = CType(10, Short)
        Me.btnDo.Corners.UpperRight = CType(10, Short)
        Me.btnDo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDo.DesignerSelected = False
        Me.btnDo.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnDo.FocalPoints.CenterPtX = 0.472!
        Me.btnDo.FocalPoints.CenterPtY = 0.5471698!
        Me.btnDo.FocalPoints.FocusPtX = 0.4615385!
        Me.btnDo.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnDo, "btnDo")
        Me.btnDo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDo.ImageIndex = 0
        Me.btnDo.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnDo.Name = "btnDo"
        Me.btnDo.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'frmExportPrometCent
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnDo)
        Me.Controls.Add(Me.btnOd)
        Me.Controls.Add(Me.btnPotvrdi)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtOd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportPrometCent"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtOd As System.Windows.Forms.TextBox
    Friend WithEvents btnOdustani As CButtonLib.CButton
    Friend WithEvents btnPotvrdi As CButtonLib.CButton
    Friend WithEvents btnOd As CButtonLib.CButton
    Friend WithEvents btnDo As CButtonLib.CButton
End Class
