<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRobno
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRobno))
        Me.btnPrimka = New System.Windows.Forms.Button()
        Me.btnOtpis = New System.Windows.Forms.Button()
        Me.btnPovrat = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblF4 = New System.Windows.Forms.Label()
        Me.lblF3 = New System.Windows.Forms.Label()
        Me.lblF2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblF6 = New System.Windows.Forms.Label()
        Me.lblF5 = New System.Windows.Forms.Label()
        Me.btnSkladisnaKartica = New System.Windows.Forms.Button()
        Me.btnKnjigaPopisa = New System.Windows.Forms.Button()
        Me.btnKnjigaSanka = New System.Windows.Forms.Button()
        Me.btnStanjeZaliha = New System.Windows.Forms.Button()
        Me.gbNormativi = New System.Windows.Forms.GroupBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.gbAzuriranje = New System.Windows.Forms.GroupBox()
        Me.btnKreirajPocetnoStanje = New System.Windows.Forms.Button()
        Me.btnAzuriranjeNormativaZaProdanuRobu = New System.Windows.Forms.Button()
        Me.btnAzuriranjeNC = New System.Windows.Forms.Button()
        Me.btnKraj = New System.Windows.Forms.Button()
        Me.lblESC = New System.Windows.Forms.Label()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbNormativi.SuspendLayout()
        Me.gbAzuriranje.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPrimka
        '
        Me.btnPrimka.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrimka.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPrimka, "btnPrimka")
        Me.btnPrimka.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPrimka.Name = "btnPrimka"
        Me.btnPrimka.TabStop = False
        Me.btnPrimka.UseVisualStyleBackColor = False
        '
        'btnOtpis
        '
        Me.btnOtpis.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOtpis.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOtpis, "btnOtpis")
        Me.btnOtpis.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOtpis.Name = "btnOtpis"
        Me.btnOtpis.TabStop = False
        Me.btnOtpis.UseVisualStyleBackColor = False
        '
        'btnPovrat
        '
        Me.btnPovrat.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPovrat.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPovrat, "btnPovrat")
        Me.btnPovrat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPovrat.Name = "btnPovrat"
        Me.btnPovrat.TabStop = False
        Me.btnPovrat.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.lblF4)
        Me.GroupBox4.Controls.Add(Me.lblF3)
        Me.GroupBox4.Controls.Add(Me.lblF2)
        Me.GroupBox4.Controls.Add(Me.btnPovrat)
        Me.GroupBox4.Controls.Add(Me.btnOtpis)
        Me.GroupBox4.Controls.Add(Me.btnPrimka)
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'lblF4
        '
        Me.lblF4.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.lblF4, "lblF4")
        Me.lblF4.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblF4.Name = "lblF4"
        '
        'lblF3
        '
        Me.lblF3.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.lblF3, "lblF3")
        Me.lblF3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblF3.Name = "lblF3"
        '
        'lblF2
        '
        Me.lblF2.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.lblF2, "lblF2")
        Me.lblF2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblF2.Name = "lblF2"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.lblF6)
        Me.GroupBox1.Controls.Add(Me.lblF5)
        Me.GroupBox1.Controls.Add(Me.btnSkladisnaKartica)
        Me.GroupBox1.Controls.Add(Me.btnKnjigaPopisa)
        Me.GroupBox1.Controls.Add(Me.btnKnjigaSanka)
        Me.GroupBox1.Controls.Add(Me.btnStanjeZaliha)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'lblF6
        '
        Me.lblF6.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.lblF6, "lblF6")
        Me.lblF6.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblF6.Name = "lblF6"
        '
        'lblF5
        '
        Me.lblF5.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.lblF5, "lblF5")
        Me.lblF5.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblF5.Name = "lblF5"
        '
        'btnSkladisnaKartica
        '
        Me.btnSkladisnaKartica.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSkladisnaKartica.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnSkladisnaKartica, "btnSkladisnaKartica")
        Me.btnSkladisnaKartica.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSkladisnaKartica.Name = "btnSkladisnaKartica"
        Me.btnSkladisnaKartica.TabStop = False
        Me.btnSkladisnaKartica.UseVisualStyleBackColor = False
        '
        'btnKnjigaPopisa
        '
        Me.btnKnjigaPopisa.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnKnjigaPopisa.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnKnjigaPopisa, "btnKnjigaPopisa")
        Me.btnKnjigaPopisa.ForeColor = System.Drawing.Color.Maroon
        Me.btnKnjigaPopisa.Name = "btnKnjigaPopisa"
        Me.btnKnjigaPopisa.TabStop = False
        Me.btnKnjigaPopisa.UseVisualStyleBackColor = False
        '
        'btnKnjigaSanka
        '
        Me.btnKnjigaSanka.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnKnjigaSanka.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnKnjigaSanka, "btnKnjigaSanka")
        Me.btnKnjigaSanka.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnKnjigaSanka.Name = "btnKnjigaSanka"
        Me.btnKnjigaSanka.TabStop = False
        Me.btnKnjigaSanka.UseVisualStyleBackColor = False
        '
        'btnStanjeZaliha
        '
        Me.btnStanjeZaliha.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnStanjeZaliha.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnStanjeZaliha, "btnStanjeZaliha")
        Me.btnStanjeZaliha.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnStanjeZaliha.Name = "btnStanjeZaliha"
        Me.btnStanjeZaliha.TabStop = False
        Me.btnStanjeZaliha.UseVisualStyleBackColor = False
        '
        'gbNormativi
        '
        Me.gbNormativi.BackColor = System.Drawing.Color.Transparent
        Me.gbNormativi.Controls.Add(Me.Button3)
        Me.gbNormativi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.gbNormativi, "gbNormativi")
        Me.gbNormativi.Name = "gbNormativi"
        Me.gbNormativi.TabStop = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button3.Name = "Button3"
        Me.Button3.TabStop = False
        Me.Button3.UseVisualStyleBackColor = False
        '
        'gbAzuriranje
        '
        Me.gbAzuriranje.Controls.Add(Me.btnKreirajPocetnoStanje)
        Me.gbAzuriranje.Controls.Add(Me.btnAzuriranjeNormativaZaProdanuRobu)
        Me.gbAzuriranje.Controls.Add(Me.btnAzuriranjeNC)
        Me.gbAzuriranje.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.gbAzuriranje, "gbAzuriranje")
        Me.gbAzuriranje.Name = "gbAzuriranje"
        Me.gbAzuriranje.TabStop = False
        '
        'btnKreirajPocetnoStanje
        '
        Me.btnKreirajPocetnoStanje.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnKreirajPocetnoStanje.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnKreirajPocetnoStanje, "btnKreirajPocetnoStanje")
        Me.btnKreirajPocetnoStanje.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnKreirajPocetnoStanje.Name = "btnKreirajPocetnoStanje"
        Me.btnKreirajPocetnoStanje.TabStop = False
        Me.btnKreirajPocetnoStanje.UseVisualStyleBackColor = False
        '
        'btnAzuriranjeNormativaZaProdanuRobu
        '
        Me.btnAzuriranjeNormativaZaProdanuRobu.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAzuriranjeNormativaZaProdanuRobu.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnAzuriranjeNormativaZaProdanuRobu, "btnAzuriranjeNormativaZaProdanuRobu")
        Me.btnAzuriranjeNormativaZaProdanuRobu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAzuriranjeNormativaZaProdanuRobu.Name = "btnAzuriranjeNormativaZaProdanuRobu"
        Me.btnAzuriranjeNormativaZaProdanuRobu.TabStop = False
        Me.btnAzuriranjeNormativaZaProdanuRobu.UseVisualStyleBackColor = False
        '
        'btnAzuriranjeNC
        '
        Me.btnAzuriranjeNC.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAzuriranjeNC.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnAzuriranjeNC, "btnAzuriranjeNC")
        Me.btnAzuriranjeNC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAzuriranjeNC.Name = "btnAzuriranjeNC"
        Me.btnAzuriranjeNC.TabStop = False
        Me.btnAzuriranjeNC.UseVisualStyleBackColor = False
        '
        'btnKraj
        '
        Me.btnKraj.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnKraj.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnKraj, "btnKraj")
        Me.btnKraj.Image = My.Resources.Resources.cancel_32
        Me.btnKraj.Name = "btnKraj"
        Me.btnKraj.TabStop = False
        Me.btnKraj.UseVisualStyleBackColor = False
        '
        'lblESC
        '
        Me.lblESC.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.lblESC, "lblESC")
        Me.lblESC.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblESC.Name = "lblESC"
        '
        'frmRobno
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.lblESC)
        Me.Controls.Add(Me.gbAzuriranje)
        Me.Controls.Add(Me.btnKraj)
        Me.Controls.Add(Me.gbNormativi)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmRobno"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.gbNormativi.ResumeLayout(False)
        Me.gbAzuriranje.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnPrimka As System.Windows.Forms.Button
    Friend WithEvents btnOtpis As System.Windows.Forms.Button
    Friend WithEvents btnPovrat As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSkladisnaKartica As System.Windows.Forms.Button
    Friend WithEvents btnKnjigaPopisa As System.Windows.Forms.Button
    Friend WithEvents btnKnjigaSanka As System.Windows.Forms.Button
    Friend WithEvents btnStanjeZaliha As System.Windows.Forms.Button
    Friend WithEvents gbNormativi As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents btnKraj As System.Windows.Forms.Button
    Friend WithEvents gbAzuriranje As System.Windows.Forms.GroupBox
    Friend WithEvents btnAzuriranjeNC As System.Windows.Forms.Button
    Friend WithEvents btnAzuriranjeNormativaZaProdanuRobu As System.Windows.Forms.Button
    Friend WithEvents lblF2 As System.Windows.Forms.Label
    Friend WithEvents lblF4 As System.Windows.Forms.Label
    Friend WithEvents lblF3 As System.Windows.Forms.Label
    Friend WithEvents lblF6 As System.Windows.Forms.Label
    Friend WithEvents lblF5 As System.Windows.Forms.Label
    Friend WithEvents lblESC As System.Windows.Forms.Label
    Friend WithEvents btnKreirajPocetnoStanje As System.Windows.Forms.Button
End Class
