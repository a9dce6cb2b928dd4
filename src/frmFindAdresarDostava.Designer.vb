<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFindAdresarDostava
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFindAdresarDostava))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvKupci = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ID2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kasa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrojTelefona = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Adresa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Odjel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Napomena1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Napomena2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Grad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KontaktOsoba = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OIB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Email = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnIzmjenaKupca = New System.Windows.Forms.Button()
        Me.btnNoviKupac = New System.Windows.Forms.Button()
        Me.btnTipkovnica = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnOdaberi = New System.Windows.Forms.Button()
        Me.btnOdustani = New System.Windows.Forms.Button()
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.txtKupac = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtInputBrTelefona = New System.Windows.Forms.TextBox()
        Me.btnTraziPoTel = New System.Windows.Forms.Button()
        CType(Me.dgvKupci, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'dgvKupci
        '
        Me.dgvKupci.AllowUserToAddRows = False
        Me.dgvKupci.AllowUserToDeleteRows = False
        Me.dgvKupci.AllowUserToResizeColumns = False
        Me.dgvKupci.AllowUserToResizeRows = False
        Me.dgvKupci.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvKupci.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.dgvKupci, "dgvKupci")
        Me.dgvKupci.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvKupci.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.ID2, Me.MT, Me.Kasa, Me.BrojTelefona, Me.Naziv, Me.Adresa, Me.Odjel, Me.Kat, Me.Napomena1, Me.Napomena2, Me.Grad, Me.KontaktOsoba, Me.OIB, Me.Email})
        Me.dgvKupci.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvKupci.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgvKupci.EnableHeadersVisualStyles = False
        Me.dgvKupci.GridColor = System.Drawing.Color.LightSteelBlue
        Me.dgvKupci.MultiSelect = False
        Me.dgvKupci.Name = "dgvKupci"
        Me.dgvKupci.ReadOnly = True
        Me.dgvKupci.RowHeadersVisible = False
        Me.dgvKupci.RowTemplate.Height = 30
        Me.dgvKupci.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvKupci.TabStop = False
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ID.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ID2
        '
        Me.ID2.DataPropertyName = "ID2"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ID2.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.ID2, "ID2")
        Me.ID2.Name = "ID2"
        Me.ID2.ReadOnly = True
        Me.ID2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'MT
        '
        Me.MT.DataPropertyName = "MT"
        resources.ApplyResources(Me.MT, "MT")
        Me.MT.Name = "MT"
        Me.MT.ReadOnly = True
        Me.MT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Kasa
        '
        Me.Kasa.DataPropertyName = "Kasa"
        resources.ApplyResources(Me.Kasa, "Kasa")
        Me.Kasa.Name = "Kasa"
        Me.Kasa.ReadOnly = True
        Me.Kasa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BrojTelefona
        '
        Me.BrojTelefona.DataPropertyName = "BrojTelefona"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.BrojTelefona.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.BrojTelefona, "BrojTelefona")
        Me.BrojTelefona.Name = "BrojTelefona"
        Me.BrojTelefona.ReadOnly = True
        Me.BrojTelefona.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Naziv
        '
        Me.Naziv.DataPropertyName = "Naziv"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Naziv.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.Naziv, "Naziv")
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        Me.Naziv.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Adresa
        '
        Me.Adresa.DataPropertyName = "Adresa"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Adresa.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(Me.Adresa, "Adresa")
        Me.Adresa.Name = "Adresa"
        Me.Adresa.ReadOnly = True
        Me.Adresa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Odjel
        '
        Me.Odjel.DataPropertyName = "Odjel"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Odjel.DefaultCellStyle = DataGridViewCellStyle14
        resources.ApplyResources(Me.Odjel, "Odjel")
        Me.Odjel.Name = "Odjel"
        Me.Odjel.ReadOnly = True
        Me.Odjel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Kat
        '
        Me.Kat.DataPropertyName = "Kat"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Kat.DefaultCellStyle = DataGridViewCellStyle15
        resources.ApplyResources(Me.Kat, "Kat")
        Me.Kat.Name = "Kat"
        Me.Kat.ReadOnly = True
        Me.Kat.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Napomena1
        '
        Me.Napomena1.DataPropertyName = "Napomena1"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Napomena1.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.Napomena1, "Napomena1")
        Me.Napomena1.Name = "Napomena1"
        Me.Napomena1.ReadOnly = True
        Me.Napomena1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Napomena2
        '
        Me.Napomena2.DataPropertyName = "Napomena2"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Napomena2.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.Napomena2, "Napomena2")
        Me.Napomena2.Name = "Napomena2"
        Me.Napomena2.ReadOnly = True
        Me.Napomena2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Grad
        '
        Me.Grad.DataPropertyName = "Grad"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Grad.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.Grad, "Grad")
        Me.Grad.Name = "Grad"
        Me.Grad.ReadOnly = True
        Me.Grad.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'KontaktOsoba
        '
        Me.KontaktOsoba.DataPropertyName = "KontaktOsoba"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.KontaktOsoba.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.KontaktOsoba, "KontaktOsoba")
        Me.KontaktOsoba.Name = "KontaktOsoba"
        Me.KontaktOsoba.ReadOnly = True
        Me.KontaktOsoba.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'OIB
        '
        Me.OIB.DataPropertyName = "OIB"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.OIB.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.OIB, "OIB")
        Me.OIB.Name = "OIB"
        Me.OIB.ReadOnly = True
        Me.OIB.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Email
        '
        Me.Email.DataPropertyName = "Email"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Email.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.Email, "Email")
        Me.Email.Name = "Email"
        Me.Email.ReadOnly = True
        Me.Email.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'btnDown
        '
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.Image = My.Resources.Resources.down_32x32
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.Name = "btnDown"
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        Me.btnUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUp.Image = My.Resources.Resources.up_32x32
        resources.ApplyResources(Me.btnUp, "btnUp")
        Me.btnUp.Name = "btnUp"
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'btnIzmjenaKupca
        '
        Me.btnIzmjenaKupca.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnIzmjenaKupca, "btnIzmjenaKupca")
        Me.btnIzmjenaKupca.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnIzmjenaKupca.Name = "btnIzmjenaKupca"
        Me.btnIzmjenaKupca.UseVisualStyleBackColor = False
        '
        'btnNoviKupac
        '
        Me.btnNoviKupac.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNoviKupac, "btnNoviKupac")
        Me.btnNoviKupac.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNoviKupac.Name = "btnNoviKupac"
        Me.btnNoviKupac.UseVisualStyleBackColor = False
        '
        'btnTipkovnica
        '
        Me.btnTipkovnica.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnTipkovnica, "btnTipkovnica")
        Me.btnTipkovnica.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnTipkovnica.Name = "btnTipkovnica"
        Me.btnTipkovnica.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'btnOdaberi
        '
        Me.btnOdaberi.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOdaberi, "btnOdaberi")
        Me.btnOdaberi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdaberi.Image = My.Resources.Resources.ok
        Me.btnOdaberi.Name = "btnOdaberi"
        Me.btnOdaberi.UseVisualStyleBackColor = False
        '
        'btnOdustani
        '
        Me.btnOdustani.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOdustani, "btnOdustani")
        Me.btnOdustani.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOdustani.Image = My.Resources.Resources._stop
        Me.btnOdustani.Name = "btnOdustani"
        Me.btnOdustani.UseVisualStyleBackColor = False
        '
        'txtInput
        '
        resources.ApplyResources(Me.txtInput, "txtInput")
        Me.txtInput.Name = "txtInput"
        '
        'txtKupac
        '
        resources.ApplyResources(Me.txtKupac, "txtKupac")
        Me.txtKupac.Name = "txtKupac"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Name = "Label3"
        '
        'txtInputBrTelefona
        '
        resources.ApplyResources(Me.txtInputBrTelefona, "txtInputBrTelefona")
        Me.txtInputBrTelefona.Name = "txtInputBrTelefona"
        '
        'btnTraziPoTel
        '
        Me.btnTraziPoTel.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnTraziPoTel, "btnTraziPoTel")
        Me.btnTraziPoTel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnTraziPoTel.Name = "btnTraziPoTel"
        Me.btnTraziPoTel.UseVisualStyleBackColor = False
        '
        'frmFindAdresarDostava
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.btnTraziPoTel)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtInputBrTelefona)
        Me.Controls.Add(Me.txtKupac)
        Me.Controls.Add(Me.btnIzmjenaKupca)
        Me.Controls.Add(Me.btnNoviKupac)
        Me.Controls.Add(Me.btnTipkovnica)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnOdaberi)
        Me.Controls.Add(Me.btnOdustani)
        Me.Controls.Add(Me.txtInput)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.dgvKupci)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFindAdresarDostava"
        CType(Me.dgvKupci, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvKupci As System.Windows.Forms.DataGridView
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnIzmjenaKupca As System.Windows.Forms.Button
    Friend WithEvents btnNoviKupac As System.Windows.Forms.Button
    Friend WithEvents btnTipkovnica As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnOdaberi As System.Windows.Forms.Button
    Friend WithEvents btnOdustani As System.Windows.Forms.Button
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ID2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kasa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BrojTelefona As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Adresa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Odjel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Napomena1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Napomena2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Grad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KontaktOsoba As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OIB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Email As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtKupac As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtInputBrTelefona As System.Windows.Forms.TextBox
    Friend WithEvents btnTraziPoTel As System.Windows.Forms.Button
End Class
