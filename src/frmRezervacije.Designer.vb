<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRezervacije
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRezervacije))
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnSviStolovi = New System.Windows.Forms.Button()
        Me.lblNazivStola = New System.Windows.Forms.Label()
        Me.cal = New System.Windows.Forms.MonthCalendar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Datum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Naziv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Napomena = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stranka = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.dtpTerminDo = New System.Windows.Forms.DateTimePicker()
        Me.btnZatvori = New System.Windows.Forms.Button()
        Me.nudID = New System.Windows.Forms.NumericUpDown()
        Me.dtpTermin = New System.Windows.Forms.DateTimePicker()
        Me.btnRacun = New System.Windows.Forms.Button()
        Me.txtNaziv = New System.Windows.Forms.TextBox()
        Me.txtNapomena = New System.Windows.Forms.TextBox()
        Me.nudStranka = New System.Windows.Forms.NumericUpDown()
        Me.btnBrisi = New System.Windows.Forms.Button()
        Me.btnStranka = New System.Windows.Forms.Button()
        Me.btnNoviUnos = New System.Windows.Forms.Button()
        Me.btnTermin = New System.Windows.Forms.Button()
        Me.btnSpremi = New System.Windows.Forms.Button()
        Me.btnNapomena = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.nudID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudStranka, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnSviStolovi)
        Me.GroupBox1.Controls.Add(Me.lblNazivStola)
        Me.GroupBox1.Controls.Add(Me.cal)
        Me.GroupBox1.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnSviStolovi
        '
        Me.btnSviStolovi.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnSviStolovi, "btnSviStolovi")
        Me.btnSviStolovi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSviStolovi.Name = "btnSviStolovi"
        Me.btnSviStolovi.UseVisualStyleBackColor = False
        '
        'lblNazivStola
        '
        resources.ApplyResources(Me.lblNazivStola, "lblNazivStola")
        Me.lblNazivStola.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNazivStola.Name = "lblNazivStola"
        '
        'cal
        '
        Me.cal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.cal, "cal")
        Me.cal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cal.MaxSelectionCount = 60
        Me.cal.MinDate = New Date(2017, 1, 1, 0, 0, 0, 0)
        Me.cal.Name = "cal"
        Me.cal.ShowTodayCircle = False
        Me.cal.TodayDate = New Date(2017, 3, 13, 0, 0, 0, 0)
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.DataGridView1)
        Me.GroupBox3.Controls.Add(Me.Panel1)
        Me.GroupBox3.Controls.Add(Me.btnDown)
        Me.GroupBox3.Controls.Add(Me.btnUp)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.Datum, Me.Naziv, Me.Napomena, Me.Stranka})
        Me.DataGridView1.Cursor = System.Windows.Forms.Cursors.Hand
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.GridColor = System.Drawing.Color.LightSteelBlue
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView1.RowTemplate.Height = 33
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        resources.ApplyResources(Me.ID, "ID")
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        '
        'Datum
        '
        Me.Datum.DataPropertyName = "Datum"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Format = "t"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.Datum.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Datum, "Datum")
        Me.Datum.Name = "Datum"
        Me.Datum.ReadOnly = True
        Me.Datum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Naziv
        '
        Me.Naziv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Naziv.DataPropertyName = "Naziv"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Naziv.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.Naziv, "Naziv")
        Me.Naziv.Name = "Naziv"
        Me.Naziv.ReadOnly = True
        Me.Naziv.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Napomena
        '
        Me.Napomena.DataPropertyName = "Napomena"
        resources.ApplyResources(Me.Napomena, "Napomena")
        Me.Napomena.Name = "Napomena"
        Me.Napomena.ReadOnly = True
        '
        'Stranka
        '
        Me.Stranka.DataPropertyName = "Stranka"
        resources.ApplyResources(Me.Stranka, "Stranka")
        Me.Stranka.Name = "Stranka"
        Me.Stranka.ReadOnly = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.dtpTerminDo)
        Me.Panel1.Controls.Add(Me.btnZatvori)
        Me.Panel1.Controls.Add(Me.nudID)
        Me.Panel1.Controls.Add(Me.dtpTermin)
        Me.Panel1.Controls.Add(Me.btnRacun)
        Me.Panel1.Controls.Add(Me.txtNaziv)
        Me.Panel1.Controls.Add(Me.txtNapomena)
        Me.Panel1.Controls.Add(Me.nudStranka)
        Me.Panel1.Controls.Add(Me.btnBrisi)
        Me.Panel1.Controls.Add(Me.btnStranka)
        Me.Panel1.Controls.Add(Me.btnNoviUnos)
        Me.Panel1.Controls.Add(Me.btnTermin)
        Me.Panel1.Controls.Add(Me.btnSpremi)
        Me.Panel1.Controls.Add(Me.btnNapomena)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Button1
        '
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.Image = My.Resources.Resources.yellow_button_16x161
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'dtpTerminDo
        '
        resources.ApplyResources(Me.dtpTerminDo, "dtpTerminDo")
        Me.dtpTerminDo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTerminDo.Name = "dtpTerminDo"
        '
        'btnZatvori
        '
        Me.btnZatvori.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnZatvori, "btnZatvori")
        Me.btnZatvori.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnZatvori.Image = My.Resources.Resources.cancel_32
        Me.btnZatvori.Name = "btnZatvori"
        Me.btnZatvori.UseVisualStyleBackColor = False
        '
        'nudID
        '
        resources.ApplyResources(Me.nudID, "nudID")
        Me.nudID.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nudID.Name = "nudID"
        '
        'dtpTermin
        '
        resources.ApplyResources(Me.dtpTermin, "dtpTermin")
        Me.dtpTermin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTermin.Name = "dtpTermin"
        '
        'btnRacun
        '
        Me.btnRacun.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnRacun, "btnRacun")
        Me.btnRacun.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnRacun.Image = My.Resources.Resources.lockaj
        Me.btnRacun.Name = "btnRacun"
        Me.btnRacun.UseVisualStyleBackColor = False
        '
        'txtNaziv
        '
        Me.txtNaziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.txtNaziv, "txtNaziv")
        Me.txtNaziv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNaziv.Name = "txtNaziv"
        '
        'txtNapomena
        '
        Me.txtNapomena.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.txtNapomena, "txtNapomena")
        Me.txtNapomena.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNapomena.Name = "txtNapomena"
        '
        'nudStranka
        '
        resources.ApplyResources(Me.nudStranka, "nudStranka")
        Me.nudStranka.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.nudStranka.Name = "nudStranka"
        '
        'btnBrisi
        '
        Me.btnBrisi.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnBrisi, "btnBrisi")
        Me.btnBrisi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnBrisi.Image = My.Resources.Resources.cut_32x32
        Me.btnBrisi.Name = "btnBrisi"
        Me.btnBrisi.UseVisualStyleBackColor = False
        '
        'btnStranka
        '
        Me.btnStranka.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnStranka, "btnStranka")
        Me.btnStranka.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnStranka.Image = My.Resources.Resources.yellow_button_16x161
        Me.btnStranka.Name = "btnStranka"
        Me.btnStranka.UseVisualStyleBackColor = False
        '
        'btnNoviUnos
        '
        Me.btnNoviUnos.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNoviUnos, "btnNoviUnos")
        Me.btnNoviUnos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNoviUnos.Image = My.Resources.Resources.add_24_24
        Me.btnNoviUnos.Name = "btnNoviUnos"
        Me.btnNoviUnos.UseVisualStyleBackColor = False
        '
        'btnTermin
        '
        Me.btnTermin.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnTermin, "btnTermin")
        Me.btnTermin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnTermin.Image = My.Resources.Resources.yellow_button_16x161
        Me.btnTermin.Name = "btnTermin"
        Me.btnTermin.UseVisualStyleBackColor = False
        '
        'btnSpremi
        '
        Me.btnSpremi.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnSpremi, "btnSpremi")
        Me.btnSpremi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSpremi.Image = My.Resources.Resources.edit_32x32
        Me.btnSpremi.Name = "btnSpremi"
        Me.btnSpremi.UseVisualStyleBackColor = False
        '
        'btnNapomena
        '
        Me.btnNapomena.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNapomena, "btnNapomena")
        Me.btnNapomena.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNapomena.Image = My.Resources.Resources.yellow_button_16x161
        Me.btnNapomena.Name = "btnNapomena"
        Me.btnNapomena.UseVisualStyleBackColor = False
        '
        'btnDown
        '
        resources.ApplyResources(Me.btnDown, "btnDown")
        Me.btnDown.Image = My.Resources.Resources.down_32x32
        Me.btnDown.Name = "btnDown"
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        resources.ApplyResources(Me.btnUp, "btnUp")
        Me.btnUp.Image = My.Resources.Resources.up_32x32
        Me.btnUp.Name = "btnUp"
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'frmRezervacije
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmRezervacije"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.nudID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudStranka, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnNoviUnos As System.Windows.Forms.Button
    Friend WithEvents btnBrisi As System.Windows.Forms.Button
    Friend WithEvents txtNapomena As System.Windows.Forms.TextBox
    Friend WithEvents txtNaziv As System.Windows.Forms.TextBox
    Friend WithEvents dtpTermin As System.Windows.Forms.DateTimePicker
    Friend WithEvents nudID As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnSpremi As System.Windows.Forms.Button
    Friend WithEvents btnStranka As System.Windows.Forms.Button
    Friend WithEvents btnTermin As System.Windows.Forms.Button
    Friend WithEvents btnNapomena As System.Windows.Forms.Button
    Friend WithEvents nudStranka As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnZatvori As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnRacun As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Datum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Napomena As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Stranka As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cal As System.Windows.Forms.MonthCalendar
    Friend WithEvents dtpTerminDo As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSviStolovi As System.Windows.Forms.Button
    Friend WithEvents lblNazivStola As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
