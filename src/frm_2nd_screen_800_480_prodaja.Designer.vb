<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_2nd_screen_800_480_prodaja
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.IDArtikla = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kolicina = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MPC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Popust = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Iznos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pb_slika = New System.Windows.Forms.PictureBox()
        Me.lbl_tekst = New System.Windows.Forms.Label()
        Me.lblIznos = New System.Windows.Forms.Label()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_slika, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.AllowUserToResizeRows = False
        Me.dgv.AutoGenerateColumns = False
        Me.dgv.BackgroundColor = System.Drawing.Color.Black
        Me.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        Me.dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDArtikla, Me.Naziv, Me.Kolicina, Me.MPC, Me.Popust, Me.Iznos})
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        Me.dgv.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgv.EnableHeadersVisualStyles = False
        Me.dgv.GridColor = System.Drawing.Color.DimGray
        Me.dgv.Location = New System.Drawing.Point(0, 0)
        Me.dgv.MultiSelect = False
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersVisible = False
        Me.dgv.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv.Size = New System.Drawing.Size(520, 400)
        Me.dgv.TabIndex = 0
        '
        'IDArtikla
        '
        Me.IDArtikla.DataPropertyName = "idartikla"
        Me.IDArtikla.HeaderText = "IDArtikla"
        Me.IDArtikla.Name = "IDArtikla"
        Me.IDArtikla.ReadOnly = True
        Me.IDArtikla.Visible = False
        '
        'Naziv
        '
        Me.Naziv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Naziv.DataPropertyName = "Naziv"
        Me.Naziv.HeaderText = "Naziv"
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        '
        'Kolicina
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        Me.Kolicina.DefaultCellStyle = DataGridViewCellStyle3
        Me.Kolicina.DataPropertyName = "Kolicina"
        Me.Kolicina.HeaderText = "Kol."
        Me.Kolicina.Name = "Kolicina"
        Me.Kolicina.ReadOnly = True
        Me.Kolicina.Width = 70
        '
        'MPC
        '
        Me.MPC.DefaultCellStyle = DataGridViewCellStyle3
        Me.MPC.DataPropertyName = "MPC"
        Me.MPC.HeaderText = "Cijena"
        Me.MPC.Name = "MPC"
        Me.MPC.ReadOnly = True
        Me.MPC.Width = 80
        '
        'Popust
        '
        Me.Popust.DefaultCellStyle = DataGridViewCellStyle3
        Me.Popust.DataPropertyName = "popust"
        Me.Popust.HeaderText = "Pop.%"
        Me.Popust.Name = "Popust"
        Me.Popust.ReadOnly = True
        Me.Popust.Width = 60
        '
        'Iznos
        '
        Me.Iznos.DefaultCellStyle = DataGridViewCellStyle3
        Me.Iznos.DataPropertyName = "Iznos"
        Me.Iznos.HeaderText = "Iznos"
        Me.Iznos.Name = "Iznos"
        Me.Iznos.ReadOnly = True
        Me.Iznos.Width = 90
        '
        'pb_slika
        '
        Me.pb_slika.BackColor = System.Drawing.Color.Black
        Me.pb_slika.Location = New System.Drawing.Point(530, 10)
        Me.pb_slika.Name = "pb_slika"
        Me.pb_slika.Size = New System.Drawing.Size(260, 260)
        Me.pb_slika.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb_slika.TabIndex = 1
        Me.pb_slika.TabStop = False
        '
        'lbl_tekst
        '
        Me.lbl_tekst.BackColor = System.Drawing.Color.Black
        Me.lbl_tekst.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_tekst.ForeColor = System.Drawing.Color.White
        Me.lbl_tekst.Location = New System.Drawing.Point(530, 280)
        Me.lbl_tekst.Name = "lbl_tekst"
        Me.lbl_tekst.Size = New System.Drawing.Size(260, 110)
        Me.lbl_tekst.TabIndex = 2
        Me.lbl_tekst.Text = "UKUPNO:"
        Me.lbl_tekst.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblIznos
        '
        Me.lblIznos.BackColor = System.Drawing.Color.Black
        Me.lblIznos.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblIznos.ForeColor = System.Drawing.Color.Yellow
        Me.lblIznos.Location = New System.Drawing.Point(0, 405)
        Me.lblIznos.Name = "lblIznos"
        Me.lblIznos.Size = New System.Drawing.Size(790, 70)
        Me.lblIznos.TabIndex = 3
        Me.lblIznos.Text = "0,00"
        Me.lblIznos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frm_2nd_screen_800_480_prodaja
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(800, 480)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblIznos)
        Me.Controls.Add(Me.lbl_tekst)
        Me.Controls.Add(Me.pb_slika)
        Me.Controls.Add(Me.dgv)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm_2nd_screen_800_480_prodaja"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_slika, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents IDArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kolicina As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MPC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Popust As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Iznos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pb_slika As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_tekst As System.Windows.Forms.Label
    Friend WithEvents lblIznos As System.Windows.Forms.Label
End Class
