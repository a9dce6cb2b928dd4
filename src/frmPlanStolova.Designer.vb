<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlanStolova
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
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlanStolova))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim cBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim cBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Me.H_Top_Right = New System.Windows.Forms.Label()
        Me.H_Top_Left = New System.Windows.Forms.Label()
        Me.H_Bottom_Right = New System.Windows.Forms.Label()
        Me.H_Bottom_Left = New System.Windows.Forms.Label()
        Me.Mover = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CButton1 = New CButtonLib.CButton()
        Me.lblIDRacuna = New System.Windows.Forms.Label()
        Me.lblVratiNaStol = New System.Windows.Forms.Label()
        Me.lblStariStol = New System.Windows.Forms.Label()
        Me.btnNazivStola = New CButtonLib.CButton()
        Me.pnlIznosOtvorenihStavaka = New System.Windows.Forms.Panel()
        Me.lblIznosOtv = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblPremjestaj = New System.Windows.Forms.Label()
        Me.dgvRajoni = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnIzlaz = New CButtonLib.CButton()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.btnPoruka = New CButtonLib.CButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btn6 = New CButtonLib.CButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.pnlIznosOtvorenihStavaka.SuspendLayout()
        CType(Me.dgvRajoni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'H_Top_Right
        '
        Me.H_Top_Right.BackColor = System.Drawing.Color.Black
        Me.H_Top_Right.Cursor = System.Windows.Forms.Cursors.SizeNESW
        resources.ApplyResources(Me.H_Top_Right, "H_Top_Right")
        Me.H_Top_Right.Name = "H_Top_Right"
        '
        'H_Top_Left
        '
        Me.H_Top_Left.BackColor = System.Drawing.Color.Black
        Me.H_Top_Left.Cursor = System.Windows.Forms.Cursors.SizeNWSE
        resources.ApplyResources(Me.H_Top_Left, "H_Top_Left")
        Me.H_Top_Left.Name = "H_Top_Left"
        '
        'H_Bottom_Right
        '
        Me.H_Bottom_Right.BackColor = System.Drawing.Color.Black
        Me.H_Bottom_Right.Cursor = System.Windows.Forms.Cursors.SizeNWSE
        resources.ApplyResources(Me.H_Bottom_Right, "H_Bottom_Right")
        Me.H_Bottom_Right.Name = "H_Bottom_Right"
        '
        'H_Bottom_Left
        '
        Me.H_Bottom_Left.BackColor = System.Drawing.Color.Black
        Me.H_Bottom_Left.Cursor = System.Windows.Forms.Cursors.SizeNESW
        resources.ApplyResources(Me.H_Bottom_Left, "H_Bottom_Left")
        Me.H_Bottom_Left.Name = "H_Bottom_Left"
        '
        'Mover
        '
        Me.Mover.BackColor = System.Drawing.Color.White
        Me.Mover.Cursor = System.Windows.Forms.Cursors.SizeAll
        resources.ApplyResources(Me.Mover, "Mover")
        Me.Mover.Name = "Mover"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CButton1)
        Me.GroupBox1.Controls.Add(Me.lblIDRacuna)
        Me.GroupBox1.Controls.Add(Me.lblVratiNaStol)
        Me.GroupBox1.Controls.Add(Me.lblStariStol)
        Me.GroupBox1.Controls.Add(Me.btnNazivStola)
        Me.GroupBox1.Controls.Add(Me.pnlIznosOtvorenihStavaka)
        Me.GroupBox1.Controls.Add(Me.lblPremjestaj)
        Me.GroupBox1.Controls.Add(Me.dgvRajoni)
        Me.GroupBox1.Controls.Add(Me.btnIzlaz)
        Me.GroupBox1.Controls.Add(Me.lblTime)
        Me.GroupBox1.Controls.Add(Me.btnPoruka)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btn6)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'CButton1
        '
        Me.CButton1.BorderColor = System.Drawing.Color.Gray
        Me.CButton1.BorderShow = False
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 1.0!}
        Me.CButton1.ColorFillBlend = cBlendItems1
        Me.CButton1.Corners.All = CType(15, Short)
        Me.CButton1.Corners.LowerLeft = CType(15, Short)
        Me.CButton1.Corners.LowerRight = CType(15, Short)
        Me.CButton1.Corners.UpperLeft = CType(15, Short)
        Me.CButton1.Corners.UpperRight = CType(15, Short)
        Me.CButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CButton1.DesignerSelected = True
        Me.CButton1.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.CButton1.FocalPoints.CenterPtX = CType(0.4973545!, Single)
        Me.CButton1.FocalPoints.CenterPtY = CType(0.5593221!, Single)
        resources.ApplyResources(Me.CButton1, "CButton1")
        Me.CButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CButton1.Image = My.Resources.knjiga_50
        Me.CButton1.ImageIndex = 0
        Me.CButton1.ImageSize = New System.Drawing.Size(60, 45)
        Me.CButton1.Name = "CButton1"
        Me.CButton1.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'lblIDRacuna
        '
        resources.ApplyResources(Me.lblIDRacuna, "lblIDRacuna")
        Me.lblIDRacuna.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIDRacuna.Name = "lblIDRacuna"
        '
        'lblVratiNaStol
        '
        resources.ApplyResources(Me.lblVratiNaStol, "lblVratiNaStol")
        Me.lblVratiNaStol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblVratiNaStol.Name = "lblVratiNaStol"
        '
        'lblStariStol
        '
        resources.ApplyResources(Me.lblStariStol, "lblStariStol")
        Me.lblStariStol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStariStol.Name = "lblStariStol"
        '
        'btnNazivStola
        '
        Me.btnNazivStola.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 0.1708075!, 0.8167702!, 1.0!}
        Me.btnNazivStola.ColorFillBlend = cBlendItems2
        Me.btnNazivStola.Corners.All = CType(5, Short)
        Me.btnNazivStola.Corners.LowerLeft = CType(5, Short)
        Me.btnNazivStola.Corners.LowerRight = CType(5, Short)
        Me.btnNazivStola.Corners.UpperLeft = CType(5, Short)
        Me.btnNazivStola.Corners.UpperRight = CType(5, Short)
        Me.btnNazivStola.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNazivStola.DesignerSelected = False
        Me.btnNazivStola.FocalPoints.CenterPtX = CType(1.0!, Single)
        Me.btnNazivStola.FocalPoints.CenterPtY = CType(1.0!, Single)
        Me.btnNazivStola.FocalPoints.FocusPtX = CType(0.2671233!, Single)
        Me.btnNazivStola.FocalPoints.FocusPtY = CType(0.6341463!, Single)
        resources.ApplyResources(Me.btnNazivStola, "btnNazivStola")
        Me.btnNazivStola.ForeColor = System.Drawing.Color.LightGray
        Me.btnNazivStola.ImageIndex = 0
        Me.btnNazivStola.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnNazivStola.Name = "btnNazivStola"
        Me.btnNazivStola.TextShadowShow = False
        '
        'pnlIznosOtvorenihStavaka
        '
        Me.pnlIznosOtvorenihStavaka.Controls.Add(Me.lblIznosOtv)
        Me.pnlIznosOtvorenihStavaka.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.pnlIznosOtvorenihStavaka, "pnlIznosOtvorenihStavaka")
        Me.pnlIznosOtvorenihStavaka.Name = "pnlIznosOtvorenihStavaka"
        '
        'lblIznosOtv
        '
        Me.lblIznosOtv.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblIznosOtv, "lblIznosOtv")
        Me.lblIznosOtv.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblIznosOtv.Name = "lblIznosOtv"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Name = "Label3"
        '
        'lblPremjestaj
        '
        resources.ApplyResources(Me.lblPremjestaj, "lblPremjestaj")
        Me.lblPremjestaj.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPremjestaj.Name = "lblPremjestaj"
        '
        'dgvRajoni
        '
        Me.dgvRajoni.AllowUserToAddRows = False
        Me.dgvRajoni.AllowUserToDeleteRows = False
        Me.dgvRajoni.AllowUserToResizeColumns = False
        Me.dgvRajoni.AllowUserToResizeRows = False
        Me.dgvRajoni.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvRajoni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRajoni.ColumnHeadersVisible = False
        Me.dgvRajoni.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.Naziv})
        Me.dgvRajoni.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvRajoni.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvRajoni.GridColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.dgvRajoni, "dgvRajoni")
        Me.dgvRajoni.MultiSelect = False
        Me.dgvRajoni.Name = "dgvRajoni"
        Me.dgvRajoni.ReadOnly = True
        Me.dgvRajoni.RowHeadersVisible = False
        Me.dgvRajoni.RowTemplate.Height = 40
        Me.dgvRajoni.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRajoni.ShowCellErrors = False
        Me.dgvRajoni.ShowCellToolTips = False
        Me.dgvRajoni.ShowEditingIcon = False
        Me.dgvRajoni.ShowRowErrors = False
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        '
        'Naziv
        '
        Me.Naziv.DataPropertyName = "Naziv"
        resources.ApplyResources(Me.Naziv, "Naziv")
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        '
        'btnIzlaz
        '
        Me.btnIzlaz.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 0.5!, 1.0!}
        Me.btnIzlaz.ColorFillBlend = cBlendItems3
        Me.btnIzlaz.Corners.All = CType(5, Short)
        Me.btnIzlaz.Corners.LowerLeft = CType(5, Short)
        Me.btnIzlaz.Corners.LowerRight = CType(5, Short)
        Me.btnIzlaz.Corners.UpperLeft = CType(5, Short)
        Me.btnIzlaz.Corners.UpperRight = CType(5, Short)
        Me.btnIzlaz.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIzlaz.DesignerSelected = False
        Me.btnIzlaz.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnIzlaz.FillTypeLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.btnIzlaz.FocalPoints.CenterPtX = CType(0.85!, Single)
        Me.btnIzlaz.FocalPoints.CenterPtY = CType(0.522388!, Single)
        Me.btnIzlaz.FocalPoints.FocusPtY = CType(0.1310345!, Single)
        resources.ApplyResources(Me.btnIzlaz, "btnIzlaz")
        Me.btnIzlaz.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.btnIzlaz.ImageIndex = 0
        Me.btnIzlaz.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnIzlaz.Name = "btnIzlaz"
        Me.btnIzlaz.Shape = CButtonLib.CButton.eShape.Trapezoid
        Me.btnIzlaz.TextShadowShow = False
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTime, "lblTime")
        Me.lblTime.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblTime.Name = "lblTime"
        '
        'btnPoruka
        '
        Me.btnPoruka.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0.0!, 0.1708075!, 0.8167702!, 1.0!}
        Me.btnPoruka.ColorFillBlend = cBlendItems4
        Me.btnPoruka.Corners.All = CType(5, Short)
        Me.btnPoruka.Corners.LowerLeft = CType(5, Short)
        Me.btnPoruka.Corners.LowerRight = CType(5, Short)
        Me.btnPoruka.Corners.UpperLeft = CType(5, Short)
        Me.btnPoruka.Corners.UpperRight = CType(5, Short)
        Me.btnPoruka.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPoruka.DesignerSelected = False
        Me.btnPoruka.FocalPoints.CenterPtX = CType(1.0!, Single)
        Me.btnPoruka.FocalPoints.CenterPtY = CType(1.0!, Single)
        Me.btnPoruka.FocalPoints.FocusPtX = CType(0.2671233!, Single)
        Me.btnPoruka.FocalPoints.FocusPtY = CType(0.6341463!, Single)
        resources.ApplyResources(Me.btnPoruka, "btnPoruka")
        Me.btnPoruka.ForeColor = System.Drawing.Color.LightGray
        Me.btnPoruka.Image = My.Resources.edit_32x32
        Me.btnPoruka.ImageIndex = 0
        Me.btnPoruka.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnPoruka.Name = "btnPoruka"
        Me.btnPoruka.TextShadowShow = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Name = "Label2"
        '
        'btn6
        '
        Me.btn6.BorderColor = System.Drawing.Color.Gray
        Me.btn6.BorderShow = False
        cBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        cBlendItems5.iPoint = New Single() {0.0!, 1.0!}
        Me.btn6.ColorFillBlend = cBlendItems5
        Me.btn6.Corners.All = CType(15, Short)
        Me.btn6.Corners.LowerLeft = CType(15, Short)
        Me.btn6.Corners.LowerRight = CType(15, Short)
        Me.btn6.Corners.UpperLeft = CType(15, Short)
        Me.btn6.Corners.UpperRight = CType(15, Short)
        Me.btn6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn6.DesignerSelected = False
        Me.btn6.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btn6.FocalPoints.CenterPtX = CType(0.4727273!, Single)
        Me.btn6.FocalPoints.CenterPtY = CType(0.6470588!, Single)
        resources.ApplyResources(Me.btn6, "btn6")
        Me.btn6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btn6.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btn6.ImageIndex = 0
        Me.btn6.ImageSize = New System.Drawing.Size(32, 32)
        Me.btn6.Name = "btn6"
        Me.btn6.TextShadow = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'Timer2
        '
        Me.Timer2.Interval = 2000
        '
        'frmPlanStolova
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.H_Top_Right)
        Me.Controls.Add(Me.Mover)
        Me.Controls.Add(Me.H_Bottom_Left)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.H_Top_Left)
        Me.Controls.Add(Me.H_Bottom_Right)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmPlanStolova"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlIznosOtvorenihStavaka.ResumeLayout(False)
        Me.pnlIznosOtvorenihStavaka.PerformLayout()
        CType(Me.dgvRajoni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Mover As System.Windows.Forms.Label
    Friend WithEvents H_Bottom_Left As System.Windows.Forms.Label
    Friend WithEvents H_Bottom_Right As System.Windows.Forms.Label
    Friend WithEvents H_Top_Left As System.Windows.Forms.Label
    Friend WithEvents H_Top_Right As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnPoruka As CButtonLib.CButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents btnIzlaz As CButtonLib.CButton
    Friend WithEvents dgvRajoni As System.Windows.Forms.DataGridView
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btn6 As CButtonLib.CButton
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents lblPremjestaj As System.Windows.Forms.Label
    Friend WithEvents pnlIznosOtvorenihStavaka As System.Windows.Forms.Panel
    Friend WithEvents lblIznosOtv As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnNazivStola As CButtonLib.CButton
    Friend WithEvents lblStariStol As System.Windows.Forms.Label
    Friend WithEvents lblVratiNaStol As System.Windows.Forms.Label
    Friend WithEvents lblIDRacuna As System.Windows.Forms.Label
    Friend WithEvents CButton1 As CButtonLib.CButton
End Class
