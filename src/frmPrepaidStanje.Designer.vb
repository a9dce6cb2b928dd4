<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrepaidStanje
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrepaidStanje))
        Dim CBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblPoruka = New System.Windows.Forms.Label()
        Me.lblTvrtka = New System.Windows.Forms.Label()
        Me.lblIme = New System.Windows.Forms.Label()
        Me.lblPrezime = New System.Windows.Forms.Label()
        Me.lblSaldo = New System.Windows.Forms.Label()
        Me.lblPrepaidPopust = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnIspis = New CButtonLib.CButton()
        Me.btnOK = New CButtonLib.CButton()
        Me.lblSpecPopust = New System.Windows.Forms.Label()
        Me.spec_popust = New System.Windows.Forms.Label()
        Me.lblUkPopust = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblLoyaltyPopust = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Lime
        Me.Label5.Name = "Label5"
        '
        'lblPoruka
        '
        resources.ApplyResources(Me.lblPoruka, "lblPoruka")
        Me.lblPoruka.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPoruka.Name = "lblPoruka"
        '
        'lblTvrtka
        '
        resources.ApplyResources(Me.lblTvrtka, "lblTvrtka")
        Me.lblTvrtka.ForeColor = System.Drawing.Color.White
        Me.lblTvrtka.Name = "lblTvrtka"
        '
        'lblIme
        '
        resources.ApplyResources(Me.lblIme, "lblIme")
        Me.lblIme.ForeColor = System.Drawing.Color.White
        Me.lblIme.Name = "lblIme"
        '
        'lblPrezime
        '
        resources.ApplyResources(Me.lblPrezime, "lblPrezime")
        Me.lblPrezime.ForeColor = System.Drawing.Color.White
        Me.lblPrezime.Name = "lblPrezime"
        '
        'lblSaldo
        '
        resources.ApplyResources(Me.lblSaldo, "lblSaldo")
        Me.lblSaldo.ForeColor = System.Drawing.Color.Lime
        Me.lblSaldo.Name = "lblSaldo"
        '
        'lblPrepaidPopust
        '
        resources.ApplyResources(Me.lblPrepaidPopust, "lblPrepaidPopust")
        Me.lblPrepaidPopust.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPrepaidPopust.Name = "lblPrepaidPopust"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Name = "Label7"
        '
        'btnIspis
        '
        Me.btnIspis.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems1.iPoint = New Single() {0!, 1.0!}
        Me.btnIspis.ColorFillBlend = CBlendItems1
        Me.btnIspis.Corners.All = CType(10, Short)
        Me.btnIspis.Corners.LowerLeft = CType(10, Short)
        Me.btnIspis.Corners.LowerRight = CType(10, Short)
        Me.btnIspis.Corners.UpperLeft = CType(10, Short)
        Me.btnIspis.Corners.UpperRight = CType(10, Short)
        Me.btnIspis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIspis.DesignerSelected = False
        Me.btnIspis.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnIspis.FocalPoints.CenterPtX = 0.5367647!
        Me.btnIspis.FocalPoints.CenterPtY = 0.4210526!
        Me.btnIspis.FocalPoints.FocusPtX = 0.4923077!
        Me.btnIspis.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.btnIspis, "btnIspis")
        Me.btnIspis.ForeColor = System.Drawing.Color.Khaki
        Me.btnIspis.Image = My.Resources.Resources.impressora_32x32
        Me.btnIspis.ImageIndex = 0
        Me.btnIspis.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnIspis.Name = "btnIspis"
        Me.btnIspis.TabStop = False
        Me.btnIspis.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnIspis.TextShadow = System.Drawing.Color.Black
        '
        'btnOK
        '
        Me.btnOK.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems2.iPoint = New Single() {0!, 1.0!}
        Me.btnOK.ColorFillBlend = CBlendItems2
        Me.btnOK.Corners.All = CType(10, Short)
        Me.btnOK.Corners.LowerLeft = CType(10, Short)
        Me.btnOK.Corners.LowerRight = CType(10, Short)
        Me.btnOK.Corners.UpperLeft = CType(10, Short)
        Me.btnOK.Corners.UpperRight = CType(10, Short)
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.DesignerSelected = False
        Me.btnOK.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnOK.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOK.FocalPoints.CenterPtY = 0.4459459!
        Me.btnOK.FocalPoints.FocusPtX = 0.4923077!
        Me.btnOK.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.ForeColor = System.Drawing.Color.Khaki
        Me.btnOK.Image = My.Resources.Resources.ok_32
        Me.btnOK.ImageIndex = 0
        Me.btnOK.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabStop = False
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOK.TextShadow = System.Drawing.Color.Black
        '
        'lblSpecPopust
        '
        resources.ApplyResources(Me.lblSpecPopust, "lblSpecPopust")
        Me.lblSpecPopust.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSpecPopust.Name = "lblSpecPopust"
        '
        'spec_popust
        '
        resources.ApplyResources(Me.spec_popust, "spec_popust")
        Me.spec_popust.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spec_popust.Name = "spec_popust"
        '
        'lblUkPopust
        '
        resources.ApplyResources(Me.lblUkPopust, "lblUkPopust")
        Me.lblUkPopust.ForeColor = System.Drawing.Color.Red
        Me.lblUkPopust.Name = "lblUkPopust"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Name = "Label10"
        '
        'lblLoyaltyPopust
        '
        resources.ApplyResources(Me.lblLoyaltyPopust, "lblLoyaltyPopust")
        Me.lblLoyaltyPopust.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLoyaltyPopust.Name = "lblLoyaltyPopust"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Name = "Label8"
        '
        'frmPrepaidStanje
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.lblLoyaltyPopust)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblUkPopust)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblSpecPopust)
        Me.Controls.Add(Me.spec_popust)
        Me.Controls.Add(Me.lblPrepaidPopust)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnIspis)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblSaldo)
        Me.Controls.Add(Me.lblPrezime)
        Me.Controls.Add(Me.lblIme)
        Me.Controls.Add(Me.lblTvrtka)
        Me.Controls.Add(Me.lblPoruka)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrepaidStanje"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblPoruka As System.Windows.Forms.Label
    Friend WithEvents lblTvrtka As System.Windows.Forms.Label
    Friend WithEvents lblIme As System.Windows.Forms.Label
    Friend WithEvents lblPrezime As System.Windows.Forms.Label
    Friend WithEvents lblSaldo As System.Windows.Forms.Label
    Friend WithEvents btnOK As CButtonLib.CButton
    Friend WithEvents btnIspis As CButtonLib.CButton
    Friend WithEvents lblPrepaidPopust As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblSpecPopust As System.Windows.Forms.Label
    Friend WithEvents spec_popust As System.Windows.Forms.Label
    Friend WithEvents lblUkPopust As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblLoyaltyPopust As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
