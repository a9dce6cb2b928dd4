<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrikazStavkiZbirno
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrikazStavkiZbirno))
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnOK = New CButtonLib.CButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvKasaUgo = New System.Windows.Forms.DataGridView()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kolicina = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cijena = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Popust = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iznos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblStol = New System.Windows.Forms.Label()
        Me.lblIznos = New System.Windows.Forms.Label()
        Me.lblNazivStolaDef = New System.Windows.Forms.Label()
        CType(Me.dgvKasaUgo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.BorderColor = System.Drawing.Color.PaleGoldenrod
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.PaleGoldenrod}
        cBlendItems1.iPoint = New Single() {0!, 1.0!}
        Me.btnOK.ColorFillBlend = cBlendItems1
        Me.btnOK.Corners.All = CType(10, Short)
        Me.btnOK.Corners.LowerLeft = CType(10, Short)
        Me.btnOK.Corners.LowerRight = CType(10, Short)
        Me.btnOK.Corners.UpperLeft = CType(10, Short)
        Me.btnOK.Corners.UpperRight = CType(10, Short)
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.DesignerSelected = True
        Me.btnOK.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btnOK.FocalPoints.CenterPtX = 0.5050505!
        Me.btnOK.FocalPoints.CenterPtY = 0.4459459!
        Me.btnOK.FocalPoints.FocusPtX = 0.4923077!
        Me.btnOK.FocalPoints.FocusPtY = 0.5121951!
        Me.btnOK.ForeColor = System.Drawing.Color.Khaki
        Me.btnOK.Image = My.Resources.Resources.ok_32
        Me.btnOK.ImageIndex = 0
        Me.btnOK.ImageSize = New System.Drawing.Size(32, 32)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnOK.TextShadow = System.Drawing.Color.Black
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'dgvKasaUgo
        '
        Me.dgvKasaUgo.AllowUserToAddRows = False
        Me.dgvKasaUgo.AllowUserToDeleteRows = False
        Me.dgvKasaUgo.AllowUserToResizeColumns = False
        Me.dgvKasaUgo.AllowUserToResizeRows = False
        resources.ApplyResources(Me.dgvKasaUgo, "dgvKasaUgo")
        Me.dgvKasaUgo.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvKasaUgo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvKasaUgo.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvKasaUgo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvKasaUgo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvKasaUgo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Naziv, Me.Kolicina, Me.Cijena, Me.Popust, Me.Iznos})
        Me.dgvKasaUgo.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.PaleGoldenrod
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvKasaUgo.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvKasaUgo.EnableHeadersVisualStyles = False
        Me.dgvKasaUgo.GridColor = System.Drawing.Color.Lavender
        Me.dgvKasaUgo.MultiSelect = False
        Me.dgvKasaUgo.Name = "dgvKasaUgo"
        Me.dgvKasaUgo.ReadOnly = True
        Me.dgvKasaUgo.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvKasaUgo.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvKasaUgo.RowHeadersVisible = False
        Me.dgvKasaUgo.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 72.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dgvKasaUgo.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvKasaUgo.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.dgvKasaUgo.RowTemplate.Height = 30
        Me.dgvKasaUgo.RowTemplate.ReadOnly = True
        Me.dgvKasaUgo.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvKasaUgo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Naziv
        '
        Me.Naziv.DataPropertyName = "Naziv"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Naziv.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Naziv, "Naziv")
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        Me.Naziv.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Naziv.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Kolicina
        '
        Me.Kolicina.DataPropertyName = "Kolicina"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N3"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.Kolicina.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.Kolicina, "Kolicina")
        Me.Kolicina.Name = "Kolicina"
        Me.Kolicina.ReadOnly = True
        Me.Kolicina.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Kolicina.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Cijena
        '
        Me.Cijena.DataPropertyName = "Cijena"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N2"
        DataGridViewCellStyle7.NullValue = "0"
        Me.Cijena.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.Cijena, "Cijena")
        Me.Cijena.Name = "Cijena"
        Me.Cijena.ReadOnly = True
        '
        'Popust
        '
        Me.Popust.DataPropertyName = "Popust"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N2"
        DataGridViewCellStyle8.NullValue = "0"
        Me.Popust.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.Popust, "Popust")
        Me.Popust.Name = "Popust"
        Me.Popust.ReadOnly = True
        '
        'Iznos
        '
        Me.Iznos.DataPropertyName = "Iznos"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N2"
        DataGridViewCellStyle9.NullValue = "0"
        Me.Iznos.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.Iznos, "Iznos")
        Me.Iznos.Name = "Iznos"
        Me.Iznos.ReadOnly = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.Label2.Name = "Label2"
        '
        'lblStol
        '
        resources.ApplyResources(Me.lblStol, "lblStol")
        Me.lblStol.BackColor = System.Drawing.Color.Transparent
        Me.lblStol.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblStol.Name = "lblStol"
        '
        'lblIznos
        '
        resources.ApplyResources(Me.lblIznos, "lblIznos")
        Me.lblIznos.BackColor = System.Drawing.Color.Transparent
        Me.lblIznos.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblIznos.Name = "lblIznos"
        '
        'lblNazivStolaDef
        '
        resources.ApplyResources(Me.lblNazivStolaDef, "lblNazivStolaDef")
        Me.lblNazivStolaDef.BackColor = System.Drawing.Color.Transparent
        Me.lblNazivStolaDef.ForeColor = System.Drawing.Color.PaleGoldenrod
        Me.lblNazivStolaDef.Name = "lblNazivStolaDef"
        '
        'frmPrikazStavkiZbirno
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Controls.Add(Me.lblNazivStolaDef)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblStol)
        Me.Controls.Add(Me.lblIznos)
        Me.Controls.Add(Me.dgvKasaUgo)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPrikazStavkiZbirno"
        CType(Me.dgvKasaUgo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As CButtonLib.CButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvKasaUgo As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblStol As System.Windows.Forms.Label
    Friend WithEvents lblIznos As System.Windows.Forms.Label
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kolicina As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cijena As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Popust As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Iznos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblNazivStolaDef As System.Windows.Forms.Label
End Class
