<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInventura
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInventura))
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnIzlaz = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnNovaLista = New System.Windows.Forms.Button()
        Me.nudBrListe = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudBrKase = New System.Windows.Forms.NumericUpDown()
        Me.nudMT = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.nudRB = New System.Windows.Forms.NumericUpDown()
        Me.lblKalkNOK = New System.Windows.Forms.Label()
        Me.nudKolicina = New System.Windows.Forms.NumericUpDown()
        Me.nudKolicinaZbirno = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudIDArtikla = New System.Windows.Forms.NumericUpDown()
        Me.nudCijena = New System.Windows.Forms.NumericUpDown()
        Me.lblNaziv = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtEAN = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.dgvInvKasa = New System.Windows.Forms.DataGridView()
        Me.MT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kasa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BrListe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KolZbir = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UkKol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MPC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EAN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KalkOK = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudBrListe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBrKase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudRB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudKolicina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudKolicinaZbirno, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIDArtikla, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCijena, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgvInvKasa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.btnIzlaz)
        Me.GroupBox1.Controls.Add(Me.btnUp)
        Me.GroupBox1.Controls.Add(Me.btnDown)
        Me.GroupBox1.Controls.Add(Me.btnNovaLista)
        Me.GroupBox1.Controls.Add(Me.nudBrListe)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.nudBrKase)
        Me.GroupBox1.Controls.Add(Me.nudMT)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnIzlaz
        '
        resources.ApplyResources(Me.btnIzlaz, "btnIzlaz")
        Me.btnIzlaz.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnIzlaz.Name = "btnIzlaz"
        Me.btnIzlaz.TabStop = False
        Me.btnIzlaz.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        resources.ApplyResources(Me.btnUp, "btnUp")
        Me.btnUp.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnUp.Name = "btnUp"
        Me.btnUp.TabStop = False
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'btnDown
        '
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TabStop = False
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnNovaLista
        '
        resources.ApplyResources(Me.btnNovaLista, "btnNovaLista")
        Me.btnNovaLista.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnNovaLista.Name = "btnNovaLista"
        Me.btnNovaLista.TabStop = False
        Me.btnNovaLista.UseVisualStyleBackColor = False
        '
        'nudBrListe
        '
        Me.nudBrListe.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.nudBrListe, "nudBrListe")
        Me.nudBrListe.Name = "nudBrListe"
        Me.nudBrListe.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label2.Name = "Label2"
        '
        'nudBrKase
        '
        Me.nudBrKase.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.nudBrKase, "nudBrKase")
        Me.nudBrKase.Name = "nudBrKase"
        Me.nudBrKase.TabStop = False
        Me.nudBrKase.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudMT
        '
        Me.nudMT.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.nudMT, "nudMT")
        Me.nudMT.Name = "nudMT"
        Me.nudMT.TabStop = False
        Me.nudMT.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label3.Name = "Label3"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.nudRB)
        Me.GroupBox2.Controls.Add(Me.lblKalkNOK)
        Me.GroupBox2.Controls.Add(Me.nudKolicina)
        Me.GroupBox2.Controls.Add(Me.nudKolicinaZbirno)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.nudIDArtikla)
        Me.GroupBox2.Controls.Add(Me.nudCijena)
        Me.GroupBox2.Controls.Add(Me.lblNaziv)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtEAN)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'nudRB
        '
        Me.nudRB.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.nudRB, "nudRB")
        Me.nudRB.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudRB.Name = "nudRB"
        Me.nudRB.TabStop = False
        Me.nudRB.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblKalkNOK
        '
        Me.lblKalkNOK.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        resources.ApplyResources(Me.lblKalkNOK, "lblKalkNOK")
        Me.lblKalkNOK.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lblKalkNOK.Name = "lblKalkNOK"
        '
        'nudKolicina
        '
        Me.nudKolicina.BackColor = System.Drawing.SystemColors.Control
        Me.nudKolicina.DecimalPlaces = 2
        resources.ApplyResources(Me.nudKolicina, "nudKolicina")
        Me.nudKolicina.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudKolicina.Minimum = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.nudKolicina.Name = "nudKolicina"
        Me.nudKolicina.TabStop = False
        Me.nudKolicina.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudKolicinaZbirno
        '
        Me.nudKolicinaZbirno.BackColor = System.Drawing.SystemColors.Control
        Me.nudKolicinaZbirno.DecimalPlaces = 2
        resources.ApplyResources(Me.nudKolicinaZbirno, "nudKolicinaZbirno")
        Me.nudKolicinaZbirno.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudKolicinaZbirno.Minimum = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.nudKolicinaZbirno.Name = "nudKolicinaZbirno"
        Me.nudKolicinaZbirno.TabStop = False
        Me.nudKolicinaZbirno.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'nudIDArtikla
        '
        resources.ApplyResources(Me.nudIDArtikla, "nudIDArtikla")
        Me.nudIDArtikla.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudIDArtikla.Minimum = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.nudIDArtikla.Name = "nudIDArtikla"
        Me.nudIDArtikla.TabStop = False
        '
        'nudCijena
        '
        Me.nudCijena.BackColor = System.Drawing.SystemColors.Control
        Me.nudCijena.DecimalPlaces = 2
        resources.ApplyResources(Me.nudCijena, "nudCijena")
        Me.nudCijena.Maximum = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.nudCijena.Name = "nudCijena"
        Me.nudCijena.TabStop = False
        Me.nudCijena.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblNaziv
        '
        Me.lblNaziv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblNaziv, "lblNaziv")
        Me.lblNaziv.Name = "lblNaziv"
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'txtEAN
        '
        resources.ApplyResources(Me.txtEAN, "txtEAN")
        Me.txtEAN.Name = "txtEAN"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.dgvInvKasa)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'dgvInvKasa
        '
        Me.dgvInvKasa.AllowUserToAddRows = False
        Me.dgvInvKasa.AllowUserToDeleteRows = False
        Me.dgvInvKasa.AllowUserToResizeColumns = False
        Me.dgvInvKasa.AllowUserToResizeRows = False
        Me.dgvInvKasa.BackgroundColor = System.Drawing.Color.Silver
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvInvKasa.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvInvKasa.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInvKasa.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MT, Me.IDArtikla, Me.Kasa, Me.BrListe, Me.RB, Me.Naziv, Me.Kol, Me.KolZbir, Me.UkKol, Me.MPC, Me.EAN, Me.KalkOK})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.SteelBlue
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvInvKasa.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgvInvKasa, "dgvInvKasa")
        Me.dgvInvKasa.MultiSelect = False
        Me.dgvInvKasa.Name = "dgvInvKasa"
        Me.dgvInvKasa.ReadOnly = True
        Me.dgvInvKasa.RowHeadersVisible = False
        Me.dgvInvKasa.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvInvKasa.TabStop = False
        '
        'MT
        '
        Me.MT.DataPropertyName = "MT"
        resources.ApplyResources(Me.MT, "MT")
        Me.MT.Name = "MT"
        Me.MT.ReadOnly = True
        '
        'IDArtikla
        '
        Me.IDArtikla.DataPropertyName = "IDArtikla"
        resources.ApplyResources(Me.IDArtikla, "IDArtikla")
        Me.IDArtikla.Name = "IDArtikla"
        Me.IDArtikla.ReadOnly = True
        '
        'Kasa
        '
        Me.Kasa.DataPropertyName = "Kasa"
        resources.ApplyResources(Me.Kasa, "Kasa")
        Me.Kasa.Name = "Kasa"
        Me.Kasa.ReadOnly = True
        '
        'BrListe
        '
        Me.BrListe.DataPropertyName = "BrListe"
        resources.ApplyResources(Me.BrListe, "BrListe")
        Me.BrListe.Name = "BrListe"
        Me.BrListe.ReadOnly = True
        '
        'RB
        '
        Me.RB.DataPropertyName = "RB"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.RB.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.RB, "RB")
        Me.RB.Name = "RB"
        Me.RB.ReadOnly = True
        '
        'Naziv
        '
        Me.Naziv.DataPropertyName = "Naziv"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Naziv.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.Naziv, "Naziv")
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        '
        'Kol
        '
        Me.Kol.DataPropertyName = "Kol"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Kol.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Kol, "Kol")
        Me.Kol.Name = "Kol"
        Me.Kol.ReadOnly = True
        '
        'KolZbir
        '
        Me.KolZbir.DataPropertyName = "KolZbir"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.KolZbir.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.KolZbir, "KolZbir")
        Me.KolZbir.Name = "KolZbir"
        Me.KolZbir.ReadOnly = True
        '
        'UkKol
        '
        Me.UkKol.DataPropertyName = "UkKol"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle3.Format = "N5"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.UkKol.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.UkKol, "UkKol")
        Me.UkKol.Name = "UkKol"
        Me.UkKol.ReadOnly = True
        '
        'MPC
        '
        Me.MPC.DataPropertyName = "MPC"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.MPC.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.MPC, "MPC")
        Me.MPC.Name = "MPC"
        Me.MPC.ReadOnly = True
        '
        'EAN
        '
        Me.EAN.DataPropertyName = "EAN"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.EAN.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.EAN, "EAN")
        Me.EAN.Name = "EAN"
        Me.EAN.ReadOnly = True
        '
        'KalkOK
        '
        Me.KalkOK.DataPropertyName = "KalkulacijaOK"
        resources.ApplyResources(Me.KalkOK, "KalkOK")
        Me.KalkOK.Name = "KalkOK"
        Me.KalkOK.ReadOnly = True
        '
        'frmInventura
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInventura"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudBrListe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBrKase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudRB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudKolicina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudKolicinaZbirno, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIDArtikla, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCijena, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dgvInvKasa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents nudBrKase As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMT As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblNaziv As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtEAN As System.Windows.Forms.TextBox
    Friend WithEvents nudCijena As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudIDArtikla As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudKolicina As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudKolicinaZbirno As System.Windows.Forms.NumericUpDown
    Friend WithEvents dgvInvKasa As System.Windows.Forms.DataGridView
    Friend WithEvents lblKalkNOK As System.Windows.Forms.Label
    Friend WithEvents nudRB As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnNovaLista As System.Windows.Forms.Button
    Friend WithEvents nudBrListe As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents MT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kasa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BrListe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KolZbir As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UkKol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MPC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EAN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KalkOK As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnIzlaz As System.Windows.Forms.Button
End Class
