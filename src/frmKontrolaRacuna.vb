' Designer half of a partial Windows Forms class that builds a dialog: a date-range filter, a
' read-only grid with a tick column and eight data-bound text columns, up/down and OK/cancel
' buttons, two check boxes and a numeric box. InitializeComponent suspends layout, creates and
' styles each control, pulls text, size and position from the form's resource file through
' ApplyResources, adds the controls to their containers, then resumes layout once.
Imports System.Data.SqlClient
Imports CButtonLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmKontrolaRacuna
    Inherits System.Windows.Forms.Form

    Private mbCancel As Boolean

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field stays Nothing
    ''' until it does.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, not from the finalizer, and
            ' only if InitializeComponent got far enough to create the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally makes the base Dispose run even if disposing the component container
            ' throws.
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
        Dim CBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim CBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKontrolaRacuna))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.Odabir = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Datum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DatumRacuna = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrRacuna = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Zakljuceni = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SlanjePU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Greska = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnUP = New CButtonLib.CButton()
        Me.btnDown = New CButtonLib.CButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnOdustani = New CButtonLib.CButton()
        Me.btnOK = New CButtonLib.CButton()
        Me.chkOznaciSve = New System.Windows.Forms.CheckBox()
        Me.dtpDatumOd = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpDatumDo = New System.Windows.Forms.DateTimePicker()
        Me.btnPrikazi = New CButtonLib.CButton()
        Me.lblUkupno = New System.Windows.Forms.Label()
        Me.chkNefiskalni = New System.Windows.Forms.CheckBox()
        Me.nudAuto = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAuto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dgv)
        Me.GroupBox1.Controls.Add(Me.btnUP)
        Me.GroupBox1.Controls.Add(Me.btnDown)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.AllowUserToResizeRows = False
        Me.dgv.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Odabir, Me.ID, Me.Datum, Me.Sat, Me.DatumRacuna, Me.BrRacuna, Me.Zakljuceni, Me.SlanjePU, Me.Greska})
        Me.dgv.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgv.GridColor = System.Drawing.Color.LightSteelBlue
        resources.ApplyResources(Me.dgv, "dgv")
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersVisible = False
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv.TabStop = False
        '
        'Odabir
        '
        resources.ApplyResources(Me.Odabir, "Odabir")
        Me.Odabir.Name = "Odabir"
        Me.Odabir.ReadOnly = True
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Datum
        '
        Me.Datum.DataPropertyName = "Datum"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Datum.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.Datum, "Datum")
        Me.Datum.Name = "Datum"
        Me.Datum.ReadOnly = True
        Me.Datum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Sat
        '
        Me.Sat.DataPropertyName = "Sat"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Sat.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.Sat, "Sat")
        Me.Sat.Name = "Sat"
        Me.Sat.ReadOnly = True
        Me.Sat.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DatumRacuna
        '
        Me.DatumRacuna.DataPropertyName = "DatumRacuna"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DatumRacuna.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.DatumRacuna, "DatumRacuna")
        Me.DatumRacuna.Name = "DatumRacuna"
        Me.DatumRacuna.ReadOnly = True
        Me.DatumRacuna.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BrRacuna
        '
        Me.BrRacuna.DataPropertyName = "BrRacuna"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.BrRacuna.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.BrRacuna, "BrRacuna")
        Me.BrRacuna.Name = "BrRacuna"
        Me.BrRacuna.ReadOnly = True
        Me.BrRacuna.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Zakljuceni
        '
        Me.Zakljuceni.DataPropertyName = "Zakljuceni"
        resources.ApplyResources(Me.Zakljuceni, "Zakljuceni")
        Me.Zakljuceni.Name = "Zakljuceni"
        Me.Zakljuceni.ReadOnly = True
        Me.Zakljuceni.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'SlanjePU
        '
        Me.SlanjePU.DataPropertyName = "SlanjePU"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.SlanjePU.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.SlanjePU, "SlanjePU")
        Me.SlanjePU.Name = "SlanjePU"
        Me.SlanjePU.ReadOnly = True
        Me.SlanjePU.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Greska
        '
        Me.Greska.DataPropertyName = "Greska"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Greska.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.Greska, "Greska")
        Me.Greska.Name = "Greska"
        Me.Greska.ReadOnly = True
        Me.Greska.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'btnUP
        '
        Me.btnUP.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems1.iPoint = New Single() {0.0!, 1.0!}
        Me.btnUP.ColorFillBlend = CBlendItems1
        Me.btnUP.Corners.All = CType(10, Short)
        Me.btnUP.Corners.LowerLeft = CType(10, Short)
        Me.btnUP.Corners.LowerRight = CType(10, Short)
        Me.btnUP.Corners.UpperLeft = CType(10, Short)
        Me.btnUP.Corners.UpperRight = CType(10, Short)
        Me.btnUP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUP.DesignerSelected = False
        Me.btnUP.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnUP.FocalPoints.CenterPtX = 0.56!
        Me.btnUP.FocalPoints.CenterPtY = 0.4666667!
        Me.btnUP.FocalPoints.FocusPtX = 0.4615385!
        Me.btnUP.FocalPoints.FocusPtY = 0.4796748!
        resources.ApplyResources(Me.btnUP, "btnUP")
        Me.btnUP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUP.Image = Global.SmartPOS.My.Resources.Resources.up_32x32
        Me.btnUP.ImageIndex = 0
        Me.btnUP.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'btnDown
        '
        Me.btnDown.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btnDown.ColorFillBlend = CBlendItems2
        Me.btnDown.Corners.All = CType(10, Short)
        Me.btnDown.Corners.LowerLeft = CType(10, Short)
        Me.btnDown.Corners.LowerRight = CType(10, Short)
        Me.btnDown.Corners.UpperLeft = CType(10, Short)
        Me.btnDown.Corners.UpperRight = CType(10, Short)
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.DesignerSelected = False
        Me.btnDown.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnDown.FocalPoints.CenterPtY = 0.5102041!
        Me.btnDown.FocalPoints.FocusPtX = 0.4923077!
        Me.btnDown.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDown.Image = Global.SmartPOS.My.Resources.Resources.down_32x32
        Me.btnDown.ImageIndex = 0
        Me.btnDown.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TextShadow = System.Drawing.Color.PaleGoldenrod
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'btnOdustani
        '
        Me.btnOdustani.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems3.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOdustani.ColorFillBlend = CBlendItems3
        Me.btnOdustani.Corners.All = CType(10, Short)
        Me.btnOdustani.Corners.LowerLeft = CType(10, Short)
        Me.btnOdustani.Corners.LowerRight = CType(10, Short)
        Me.btnOdustani.Corners.UpperLeft = CType(10, Short)
        Me.btnOdustani.Corners.UpperRight = CType(10, Short)
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOdustani.DesignerSelected = False
        Me.btnOdustani.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnOdustani.FocalPoints.CenterPtX = 0.5353535!
        Me.btnOdustani.FocalPoints.CenterPtY = 0.4864865!
        Me.btnOdustani.FocalPoints.FocusPtX = 0.4923077!
        Me.btnOdustani.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.Khaki
        Me.btnOdustani.Image = Global.SmartPOS.My.Resources.Resources.close_32x321
        Me.btnOdustani.ImageIndex = 0
        Me.btnOdustani.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOdustani.TextShadow = System.Drawing.Color.Black
        '
        'btnOK
        '
        Me.btnOK.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems4.iPoint = New Single() {0.0!, 1.0!}
        Me.btnOK.ColorFillBlend = CBlendItems4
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
        Me.btnOK.Image = Global.SmartPOS.My.Resources.Resources.ok
        Me.btnOK.ImageIndex = 0
        Me.btnOK.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOK.TextShadow = System.Drawing.Color.Black
        '
        'chkOznaciSve
        '
        resources.ApplyResources(Me.chkOznaciSve, "chkOznaciSve")
        Me.chkOznaciSve.BackColor = System.Drawing.Color.Transparent
        Me.chkOznaciSve.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkOznaciSve.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkOznaciSve.Name = "chkOznaciSve"
        Me.chkOznaciSve.TabStop = False
        Me.chkOznaciSve.UseVisualStyleBackColor = False
        '
        'dtpDatumOd
        '
        Me.dtpDatumOd.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpDatumOd, "dtpDatumOd")
        Me.dtpDatumOd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDatumOd.MinDate = New Date(2013, 1, 1, 0, 0, 0, 0)
        Me.dtpDatumOd.Name = "dtpDatumOd"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Name = "Label3"
        '
        'dtpDatumDo
        '
        Me.dtpDatumDo.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.dtpDatumDo, "dtpDatumDo")
        Me.dtpDatumDo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDatumDo.MinDate = New Date(2013, 1, 1, 0, 0, 0, 0)
        Me.dtpDatumDo.Name = "dtpDatumDo"
        '
        'btnPrikazi
        '
        Me.btnPrikazi.BorderColor = System.Drawing.Color.PaleGoldenrod
        CBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(170, Byte), Integer))}
        CBlendItems5.iPoint = New Single() {0.0!, 1.0!}
        Me.btnPrikazi.ColorFillBlend = CBlendItems5
        Me.btnPrikazi.Corners.All = CType(10, Short)
        Me.btnPrikazi.Corners.LowerLeft = CType(10, Short)
        Me.btnPrikazi.Corners.LowerRight = CType(10, Short)
        Me.btnPrikazi.Corners.UpperLeft = CType(10, Short)
        Me.btnPrikazi.Corners.UpperRight = CType(10, Short)
        Me.btnPrikazi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrikazi.DesignerSelected = False
        Me.btnPrikazi.FillType = CButtonLib.CButton.eFillType.Gradient
        Me.btnPrikazi.FocalPoints.CenterPtX = 0.5050505!
        Me.btnPrikazi.FocalPoints.CenterPtY = 0.4459459!
        Me.btnPrikazi.FocalPoints.FocusPtX = 0.4923077!
        Me.btnPrikazi.FocalPoints.FocusPtY = 0.5121951!
        resources.ApplyResources(Me.btnPrikazi, "btnPrikazi")
        Me.btnPrikazi.ForeColor = System.Drawing.Color.Khaki
        Me.btnPrikazi.Image = Global.SmartPOS.My.Resources.Resources.Find
        Me.btnPrikazi.ImageIndex = 0
        Me.btnPrikazi.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnPrikazi.Name = "btnPrikazi"
        Me.btnPrikazi.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnPrikazi.TextShadow = System.Drawing.Color.Black
        '
        'lblUkupno
        '
        Me.lblUkupno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.lblUkupno, "lblUkupno")
        Me.lblUkupno.Name = "lblUkupno"
        '
        'chkNefiskalni
        '
        resources.ApplyResources(Me.chkNefiskalni, "chkNefiskalni")
        Me.chkNefiskalni.BackColor = System.Drawing.Color.Transparent
        Me.chkNefiskalni.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkNefiskalni.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkNefiskalni.Name = "chkNefiskalni"
        Me.chkNefiskalni.TabStop = False
        Me.chkNefiskalni.UseVisualStyleBackColor = False
        '
        'nudAuto
        '
        resources.ApplyResources(Me.nudAuto, "nudAuto")
        Me.nudAuto.Name = "nudAuto"
        '
        'frmKontrolaRacuna
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.nudAuto)
        Me.Controls.Add(Me.chkNefiskalni)
        Me.Controls.Add(Me.lblUkupno)
        Me.Controls.Add(Me.btnPrikazi)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpDatumDo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpDatumOd)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkOznaciSve)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmKontrolaRacuna"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAuto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' The grid and the up/down buttons live inside this box, so moving or hiding it carries all
    ''' three.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOdustani As CButtonLib.CButton
    Friend WithEvents btnOK As CButtonLib.CButton
    Friend WithEvents chkOznaciSve As System.Windows.Forms.CheckBox
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnUP As CButtonLib.CButton
    ''' <summary>
    ''' Both pickers use a custom format taken from resources and share the same MinDate, so earlier
    ''' dates can't be chosen.
    ''' </summary>
    Friend WithEvents dtpDatumOd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpDatumDo As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Rows can't be added, deleted or resized by the user, and every column is NotSortable, so
    ''' rows stay in data-source order.
    ''' </summary>
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents btnPrikazi As CButtonLib.CButton
    Friend WithEvents lblUkupno As System.Windows.Forms.Label
    Friend WithEvents chkNefiskalni As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Both the grid and this column are ReadOnly, so ticks can't be toggled through the cell
    ''' editor and must be set from code.
    ''' </summary>
    Friend WithEvents Odabir As System.Windows.Forms.DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Columns bind by DataPropertyName, so the grid's data source must supply fields with these
    ''' exact names.
    ''' </summary>
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Datum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DatumRacuna As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BrRacuna As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Zakljuceni As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SlanjePU As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Left-aligned, unlike the centered date, time and number columns.
    ''' </summary>
    Friend WithEvents Greska As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Only resources are applied here, so its range and value come from the resource file or the
    ''' control's defaults.
    ''' </summary>
    Friend WithEvents nudAuto As System.Windows.Forms.NumericUpDown
End Class
