<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKonekcija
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
        Me.lblNaslov = New System.Windows.Forms.Label()
        Me.lblServer = New System.Windows.Forms.Label()
        Me.lblBaza = New System.Windows.Forms.Label()
        Me.lblKorisnik = New System.Windows.Forms.Label()
        Me.lblZaporka = New System.Windows.Forms.Label()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.txtBaza = New System.Windows.Forms.TextBox()
        Me.txtKorisnik = New System.Windows.Forms.TextBox()
        Me.txtZaporka = New System.Windows.Forms.TextBox()
        Me.OK = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblNaslov
        '
        Me.lblNaslov.BackColor = System.Drawing.Color.Transparent
        Me.lblNaslov.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblNaslov.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNaslov.Location = New System.Drawing.Point(12, 9)
        Me.lblNaslov.Name = "lblNaslov"
        Me.lblNaslov.Size = New System.Drawing.Size(400, 25)
        Me.lblNaslov.TabIndex = 0
        Me.lblNaslov.Text = "Konekcija na bazu"
        '
        'lblServer
        '
        Me.lblServer.BackColor = System.Drawing.Color.Transparent
        Me.lblServer.Location = New System.Drawing.Point(12, 47)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(120, 23)
        Me.lblServer.TabIndex = 1
        Me.lblServer.Text = "Server"
        Me.lblServer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtServer
        '
        Me.txtServer.Location = New System.Drawing.Point(138, 47)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(274, 20)
        Me.txtServer.TabIndex = 2
        '
        'lblBaza
        '
        Me.lblBaza.BackColor = System.Drawing.Color.Transparent
        Me.lblBaza.Location = New System.Drawing.Point(12, 79)
        Me.lblBaza.Name = "lblBaza"
        Me.lblBaza.Size = New System.Drawing.Size(120, 23)
        Me.lblBaza.TabIndex = 3
        Me.lblBaza.Text = "Baza podataka"
        Me.lblBaza.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBaza
        '
        Me.txtBaza.Location = New System.Drawing.Point(138, 79)
        Me.txtBaza.Name = "txtBaza"
        Me.txtBaza.Size = New System.Drawing.Size(274, 20)
        Me.txtBaza.TabIndex = 4
        '
        'lblKorisnik
        '
        Me.lblKorisnik.BackColor = System.Drawing.Color.Transparent
        Me.lblKorisnik.Location = New System.Drawing.Point(12, 111)
        Me.lblKorisnik.Name = "lblKorisnik"
        Me.lblKorisnik.Size = New System.Drawing.Size(120, 23)
        Me.lblKorisnik.TabIndex = 5
        Me.lblKorisnik.Text = "Korisnik"
        Me.lblKorisnik.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtKorisnik
        '
        Me.txtKorisnik.Location = New System.Drawing.Point(138, 111)
        Me.txtKorisnik.Name = "txtKorisnik"
        Me.txtKorisnik.Size = New System.Drawing.Size(274, 20)
        Me.txtKorisnik.TabIndex = 6
        '
        'lblZaporka
        '
        Me.lblZaporka.BackColor = System.Drawing.Color.Transparent
        Me.lblZaporka.Location = New System.Drawing.Point(12, 143)
        Me.lblZaporka.Name = "lblZaporka"
        Me.lblZaporka.Size = New System.Drawing.Size(120, 23)
        Me.lblZaporka.TabIndex = 7
        Me.lblZaporka.Text = "Zaporka"
        Me.lblZaporka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtZaporka
        '
        Me.txtZaporka.Location = New System.Drawing.Point(138, 143)
        Me.txtZaporka.Name = "txtZaporka"
        Me.txtZaporka.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtZaporka.Size = New System.Drawing.Size(274, 20)
        Me.txtZaporka.TabIndex = 8
        '
        'OK
        '
        Me.OK.ForeColor = System.Drawing.Color.MidnightBlue
        Me.OK.Location = New System.Drawing.Point(206, 183)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(100, 35)
        Me.OK.TabIndex = 9
        Me.OK.Text = "&OK"
        Me.OK.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Cancel.Location = New System.Drawing.Point(312, 183)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(100, 35)
        Me.Cancel.TabIndex = 10
        Me.Cancel.Text = "&Odustani"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'frmKonekcija
        '
        Me.AcceptButton = Me.OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(424, 230)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.txtZaporka)
        Me.Controls.Add(Me.lblZaporka)
        Me.Controls.Add(Me.txtKorisnik)
        Me.Controls.Add(Me.lblKorisnik)
        Me.Controls.Add(Me.txtBaza)
        Me.Controls.Add(Me.lblBaza)
        Me.Controls.Add(Me.txtServer)
        Me.Controls.Add(Me.lblServer)
        Me.Controls.Add(Me.lblNaslov)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKonekcija"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Konekcija"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNaslov As System.Windows.Forms.Label
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents lblBaza As System.Windows.Forms.Label
    Friend WithEvents lblKorisnik As System.Windows.Forms.Label
    Friend WithEvents lblZaporka As System.Windows.Forms.Label
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents txtBaza As System.Windows.Forms.TextBox
    Friend WithEvents txtKorisnik As System.Windows.Forms.TextBox
    Friend WithEvents txtZaporka As System.Windows.Forms.TextBox
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
End Class
