<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIzbornik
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIzbornik))
        Me.btnKraj = New System.Windows.Forms.Button()
        Me.btnZatvaranje = New System.Windows.Forms.Button()
        Me.btnProdaja = New System.Windows.Forms.Button()
        Me.btnOtvaranje = New System.Windows.Forms.Button()
        Me.btnPromjena = New System.Windows.Forms.Button()
        Me.btnInventura = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.btnPodaci1 = New System.Windows.Forms.Button()
        Me.btnOtvaranjeDana = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnProdaniArtikli = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.btnAzurirajMaticnePodatke = New System.Windows.Forms.Button()
        Me.btnSloPoreznaUprava = New System.Windows.Forms.Button()
        Me.btnAsortimanArtikala = New System.Windows.Forms.Button()
        Me.btnPrijavaOdjava = New System.Windows.Forms.Button()
        Me.btnRobno = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.btnMaticniPodaci = New System.Windows.Forms.Button()
        Me.lblIDLicence = New System.Windows.Forms.Label()
        Me.lblInternetStatus = New System.Windows.Forms.Label()
        Me.lblFiskalniDan = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnNeposlaniRacuni = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnKraj
        '
        Me.btnKraj.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnKraj.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnKraj, "btnKraj")
        Me.btnKraj.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnKraj.Name = "btnKraj"
        Me.btnKraj.UseCompatibleTextRendering = True
        Me.btnKraj.UseVisualStyleBackColor = True
        '
        'btnZatvaranje
        '
        Me.btnZatvaranje.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnZatvaranje, "btnZatvaranje")
        Me.btnZatvaranje.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnZatvaranje.Name = "btnZatvaranje"
        Me.btnZatvaranje.UseVisualStyleBackColor = True
        '
        'btnProdaja
        '
        Me.btnProdaja.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnProdaja, "btnProdaja")
        Me.btnProdaja.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnProdaja.Name = "btnProdaja"
        Me.btnProdaja.UseVisualStyleBackColor = True
        '
        'btnOtvaranje
        '
        Me.btnOtvaranje.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOtvaranje, "btnOtvaranje")
        Me.btnOtvaranje.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnOtvaranje.Name = "btnOtvaranje"
        Me.btnOtvaranje.UseVisualStyleBackColor = True
        '
        'btnPromjena
        '
        Me.btnPromjena.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPromjena.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPromjena, "btnPromjena")
        Me.btnPromjena.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnPromjena.Name = "btnPromjena"
        Me.btnPromjena.UseCompatibleTextRendering = True
        Me.btnPromjena.UseVisualStyleBackColor = True
        '
        'btnInventura
        '
        Me.btnInventura.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnInventura.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnInventura, "btnInventura")
        Me.btnInventura.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnInventura.Name = "btnInventura"
        Me.btnInventura.UseCompatibleTextRendering = True
        Me.btnInventura.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = Global.SmartPOS.My.Resources.Resources.SmartPOS_manji
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button1.Name = "Button1"
        Me.Button1.UseCompatibleTextRendering = True
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 1000
        '
        'Timer3
        '
        Me.Timer3.Interval = 1000
        '
        'btnPodaci1
        '
        resources.ApplyResources(Me.btnPodaci1, "btnPodaci1")
        Me.btnPodaci1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPodaci1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnPodaci1.Image = Global.SmartPOS.My.Resources.Resources.full_basket
        Me.btnPodaci1.Name = "btnPodaci1"
        Me.btnPodaci1.UseVisualStyleBackColor = True
        '
        'btnOtvaranjeDana
        '
        Me.btnOtvaranjeDana.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOtvaranjeDana.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOtvaranjeDana, "btnOtvaranjeDana")
        Me.btnOtvaranjeDana.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnOtvaranjeDana.Name = "btnOtvaranjeDana"
        Me.btnOtvaranjeDana.UseCompatibleTextRendering = True
        Me.btnOtvaranjeDana.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button2.Name = "Button2"
        Me.Button2.UseCompatibleTextRendering = True
        Me.Button2.UseVisualStyleBackColor = True
        '
        'btnProdaniArtikli
        '
        Me.btnProdaniArtikli.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnProdaniArtikli.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnProdaniArtikli, "btnProdaniArtikli")
        Me.btnProdaniArtikli.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnProdaniArtikli.Name = "btnProdaniArtikli"
        Me.btnProdaniArtikli.UseCompatibleTextRendering = True
        Me.btnProdaniArtikli.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.btnAzurirajMaticnePodatke)
        Me.GroupBox1.Controls.Add(Me.btnSloPoreznaUprava)
        Me.GroupBox1.Controls.Add(Me.btnAsortimanArtikala)
        Me.GroupBox1.Controls.Add(Me.btnPrijavaOdjava)
        Me.GroupBox1.Controls.Add(Me.btnRobno)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.btnMaticniPodaci)
        Me.GroupBox1.Controls.Add(Me.btnProdaniArtikli)
        Me.GroupBox1.Controls.Add(Me.btnKraj)
        Me.GroupBox1.Controls.Add(Me.btnPromjena)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.btnInventura)
        Me.GroupBox1.Controls.Add(Me.btnOtvaranjeDana)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.btnPodaci1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button4.Image = Global.SmartPOS.My.Resources.Resources.vaga
        Me.Button4.Name = "Button4"
        Me.Button4.UseCompatibleTextRendering = True
        Me.Button4.UseVisualStyleBackColor = True
        '
        'btnAzurirajMaticnePodatke
        '
        Me.btnAzurirajMaticnePodatke.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAzurirajMaticnePodatke.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnAzurirajMaticnePodatke, "btnAzurirajMaticnePodatke")
        Me.btnAzurirajMaticnePodatke.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnAzurirajMaticnePodatke.Name = "btnAzurirajMaticnePodatke"
        Me.btnAzurirajMaticnePodatke.UseCompatibleTextRendering = True
        Me.btnAzurirajMaticnePodatke.UseVisualStyleBackColor = True
        '
        'btnSloPoreznaUprava
        '
        Me.btnSloPoreznaUprava.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSloPoreznaUprava.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnSloPoreznaUprava, "btnSloPoreznaUprava")
        Me.btnSloPoreznaUprava.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnSloPoreznaUprava.Name = "btnSloPoreznaUprava"
        Me.btnSloPoreznaUprava.UseCompatibleTextRendering = True
        Me.btnSloPoreznaUprava.UseVisualStyleBackColor = True
        '
        'btnAsortimanArtikala
        '
        Me.btnAsortimanArtikala.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAsortimanArtikala.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnAsortimanArtikala, "btnAsortimanArtikala")
        Me.btnAsortimanArtikala.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnAsortimanArtikala.Name = "btnAsortimanArtikala"
        Me.btnAsortimanArtikala.UseCompatibleTextRendering = True
        Me.btnAsortimanArtikala.UseVisualStyleBackColor = True
        '
        'btnPrijavaOdjava
        '
        Me.btnPrijavaOdjava.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.btnPrijavaOdjava, "btnPrijavaOdjava")
        Me.btnPrijavaOdjava.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnPrijavaOdjava.Image = Global.SmartPOS.My.Resources.Resources.alarm_32x32
        Me.btnPrijavaOdjava.Name = "btnPrijavaOdjava"
        Me.btnPrijavaOdjava.UseCompatibleTextRendering = True
        Me.btnPrijavaOdjava.UseVisualStyleBackColor = True
        '
        'btnRobno
        '
        Me.btnRobno.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRobno.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnRobno, "btnRobno")
        Me.btnRobno.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnRobno.Name = "btnRobno"
        Me.btnRobno.TabStop = False
        Me.btnRobno.UseCompatibleTextRendering = True
        Me.btnRobno.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Button3.Name = "Button3"
        Me.Button3.UseCompatibleTextRendering = True
        Me.Button3.UseVisualStyleBackColor = True
        '
        'btnMaticniPodaci
        '
        Me.btnMaticniPodaci.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnMaticniPodaci.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnMaticniPodaci, "btnMaticniPodaci")
        Me.btnMaticniPodaci.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnMaticniPodaci.Name = "btnMaticniPodaci"
        Me.btnMaticniPodaci.UseCompatibleTextRendering = True
        Me.btnMaticniPodaci.UseVisualStyleBackColor = True
        '
        'lblIDLicence
        '
        Me.lblIDLicence.ForeColor = System.Drawing.Color.MidnightBlue
        resources.ApplyResources(Me.lblIDLicence, "lblIDLicence")
        Me.lblIDLicence.Name = "lblIDLicence"
        '
        'lblInternetStatus
        '
        Me.lblInternetStatus.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblInternetStatus, "lblInternetStatus")
        Me.lblInternetStatus.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblInternetStatus.Name = "lblInternetStatus"
        '
        'lblFiskalniDan
        '
        Me.lblFiskalniDan.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblFiskalniDan, "lblFiskalniDan")
        Me.lblFiskalniDan.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblFiskalniDan.Name = "lblFiskalniDan"
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblTime, "lblTime")
        Me.lblTime.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblTime.Name = "lblTime"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'btnNeposlaniRacuni
        '
        Me.btnNeposlaniRacuni.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnNeposlaniRacuni, "btnNeposlaniRacuni")
        Me.btnNeposlaniRacuni.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnNeposlaniRacuni.Name = "btnNeposlaniRacuni"
        Me.btnNeposlaniRacuni.UseCompatibleTextRendering = True
        Me.btnNeposlaniRacuni.UseVisualStyleBackColor = True
        '
        'frmIzbornik
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ControlBox = False
        Me.Controls.Add(Me.btnNeposlaniRacuni)
        Me.Controls.Add(Me.lblInternetStatus)
        Me.Controls.Add(Me.lblFiskalniDan)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.lblIDLicence)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnZatvaranje)
        Me.Controls.Add(Me.btnProdaja)
        Me.Controls.Add(Me.btnOtvaranje)
        Me.Controls.Add(Me.PictureBox1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmIzbornik"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnOtvaranje As System.Windows.Forms.Button
    Friend WithEvents btnProdaja As System.Windows.Forms.Button
    Friend WithEvents btnZatvaranje As System.Windows.Forms.Button
    Friend WithEvents btnKraj As System.Windows.Forms.Button
    Friend WithEvents btnPromjena As System.Windows.Forms.Button
    Friend WithEvents btnInventura As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents btnPodaci1 As System.Windows.Forms.Button
    Friend WithEvents btnOtvaranjeDana As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btnProdaniArtikli As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnMaticniPodaci As System.Windows.Forms.Button
    Friend WithEvents lblIDLicence As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents btnRobno As System.Windows.Forms.Button
    Friend WithEvents btnPrijavaOdjava As System.Windows.Forms.Button
    Friend WithEvents btnAsortimanArtikala As System.Windows.Forms.Button
    Friend WithEvents btnSloPoreznaUprava As System.Windows.Forms.Button
    Friend WithEvents lblInternetStatus As System.Windows.Forms.Label
    Friend WithEvents lblFiskalniDan As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnNeposlaniRacuni As System.Windows.Forms.Button
    Friend WithEvents btnAzurirajMaticnePodatke As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button

End Class
