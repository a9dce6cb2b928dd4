<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPovratPoreza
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudGodina = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudBrRacuna = New System.Windows.Forms.NumericUpDown()
        Me.btnBrRacuna = New System.Windows.Forms.Button()
        Me.btnTrazi = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblDatumRacuna = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblIznosPoreza = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNapomena = New System.Windows.Forms.TextBox()
        Me.btnNapomena = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnPovrat = New System.Windows.Forms.Button()
        Me.btnNazad = New System.Windows.Forms.Button()
        CType(Me.nudGodina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBrRacuna, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(496, 26)
        Me.Label1.Text = "POVRAT POREZA"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(12, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 22)
        Me.Label2.Text = "Godina:"
        '
        'nudGodina
        '
        Me.nudGodina.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.nudGodina.Location = New System.Drawing.Point(170, 45)
        Me.nudGodina.Name = "nudGodina"
        Me.nudGodina.Size = New System.Drawing.Size(90, 22)
        Me.nudGodina.TabIndex = 2
        Me.nudGodina.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.nudGodina.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.nudGodina.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(12, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 22)
        Me.Label3.Text = "Broj računa:"
        '
        'nudBrRacuna
        '
        Me.nudBrRacuna.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.nudBrRacuna.Location = New System.Drawing.Point(170, 77)
        Me.nudBrRacuna.Name = "nudBrRacuna"
        Me.nudBrRacuna.Size = New System.Drawing.Size(120, 22)
        Me.nudBrRacuna.TabIndex = 4
        Me.nudBrRacuna.Maximum = New Decimal(New Integer() {-1, 2147483647, 0, 0})
        '
        'btnBrRacuna
        '
        Me.btnBrRacuna.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnBrRacuna.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBrRacuna.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnBrRacuna.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnBrRacuna.Location = New System.Drawing.Point(295, 74)
        Me.btnBrRacuna.Name = "btnBrRacuna"
        Me.btnBrRacuna.Size = New System.Drawing.Size(50, 28)
        Me.btnBrRacuna.TabIndex = 5
        Me.btnBrRacuna.Text = "..."
        Me.btnBrRacuna.UseVisualStyleBackColor = False
        '
        'btnTrazi
        '
        Me.btnTrazi.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnTrazi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTrazi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnTrazi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnTrazi.Location = New System.Drawing.Point(355, 45)
        Me.btnTrazi.Name = "btnTrazi"
        Me.btnTrazi.Size = New System.Drawing.Size(150, 57)
        Me.btnTrazi.TabIndex = 6
        Me.btnTrazi.Text = "TRAŽI"
        Me.btnTrazi.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(12, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 22)
        Me.Label4.Text = "Datum računa:"
        '
        'lblDatumRacuna
        '
        Me.lblDatumRacuna.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDatumRacuna.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDatumRacuna.Location = New System.Drawing.Point(170, 115)
        Me.lblDatumRacuna.Name = "lblDatumRacuna"
        Me.lblDatumRacuna.Size = New System.Drawing.Size(200, 22)
        Me.lblDatumRacuna.Text = ""
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(12, 145)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 22)
        Me.Label5.Text = "Iznos poreza:"
        '
        'lblIznosPoreza
        '
        Me.lblIznosPoreza.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIznosPoreza.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblIznosPoreza.Location = New System.Drawing.Point(170, 145)
        Me.lblIznosPoreza.Name = "lblIznosPoreza"
        Me.lblIznosPoreza.Size = New System.Drawing.Size(200, 22)
        Me.lblIznosPoreza.Text = "0,00"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(12, 175)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 22)
        Me.Label6.Text = "Napomena:"
        '
        'txtNapomena
        '
        Me.txtNapomena.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtNapomena.Location = New System.Drawing.Point(170, 172)
        Me.txtNapomena.Name = "txtNapomena"
        Me.txtNapomena.Size = New System.Drawing.Size(280, 22)
        Me.txtNapomena.TabIndex = 12
        Me.txtNapomena.MaxLength = 100
        '
        'btnNapomena
        '
        Me.btnNapomena.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNapomena.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNapomena.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNapomena.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnNapomena.Location = New System.Drawing.Point(455, 170)
        Me.btnNapomena.Name = "btnNapomena"
        Me.btnNapomena.Size = New System.Drawing.Size(50, 28)
        Me.btnNapomena.TabIndex = 13
        Me.btnNapomena.Text = "..."
        Me.btnNapomena.UseVisualStyleBackColor = False
        '
        'lblStatus
        '
        Me.lblStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(12, 205)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(496, 50)
        Me.lblStatus.Text = ""
        '
        'btnPovrat
        '
        Me.btnPovrat.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPovrat.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPovrat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPovrat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnPovrat.Location = New System.Drawing.Point(12, 290)
        Me.btnPovrat.Name = "btnPovrat"
        Me.btnPovrat.Size = New System.Drawing.Size(180, 60)
        Me.btnPovrat.TabIndex = 15
        Me.btnPovrat.Text = "POVRAT"
        Me.btnPovrat.UseVisualStyleBackColor = False
        '
        'btnNazad
        '
        Me.btnNazad.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnNazad.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNazad.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNazad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnNazad.Location = New System.Drawing.Point(328, 290)
        Me.btnNazad.Name = "btnNazad"
        Me.btnNazad.Size = New System.Drawing.Size(180, 60)
        Me.btnNazad.TabIndex = 16
        Me.btnNazad.Text = "NAZAD"
        Me.btnNazad.UseVisualStyleBackColor = False
        '
        'frmPovratPoreza
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(520, 360)
        Me.Controls.Add(Me.btnNazad)
        Me.Controls.Add(Me.btnPovrat)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnNapomena)
        Me.Controls.Add(Me.txtNapomena)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblIznosPoreza)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblDatumRacuna)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnTrazi)
        Me.Controls.Add(Me.btnBrRacuna)
        Me.Controls.Add(Me.nudBrRacuna)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nudGodina)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPovratPoreza"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Povrat poreza"
        CType(Me.nudGodina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBrRacuna, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudGodina As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudBrRacuna As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnBrRacuna As System.Windows.Forms.Button
    Friend WithEvents btnTrazi As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblDatumRacuna As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblIznosPoreza As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNapomena As System.Windows.Forms.TextBox
    Friend WithEvents btnNapomena As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnPovrat As System.Windows.Forms.Button
    Friend WithEvents btnNazad As System.Windows.Forms.Button
End Class
