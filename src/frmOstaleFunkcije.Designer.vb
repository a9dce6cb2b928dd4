<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOstaleFunkcije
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOstaleFunkcije))
        Me.btnBrzeTipke = New System.Windows.Forms.Button()
        Me.btnFavoriti = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnInventuraSanka = New System.Windows.Forms.Button()
        Me.btnPolog = New System.Windows.Forms.Button()
        Me.btnIspisCjenika = New System.Windows.Forms.Button()
        Me.lblF2 = New System.Windows.Forms.Label()
        Me.lblF5 = New System.Windows.Forms.Label()
        Me.lblF4 = New System.Windows.Forms.Label()
        Me.btnMedjuObracun = New System.Windows.Forms.Button()
        Me.btnOtvoreniStolovi = New System.Windows.Forms.Button()
        Me.btnObracunKonobara = New System.Windows.Forms.Button()
        Me.btnMojiRacuni = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btn_bh_neposlani = New System.Windows.Forms.Button()
        Me.btnKnjigaPrometa = New System.Windows.Forms.Button()
        Me.btnAzurirajMaticnePodatke = New System.Windows.Forms.Button()
        Me.btnOrdermanPostavke = New System.Windows.Forms.Button()
        Me.btnStoloviNazivi_Def = New System.Windows.Forms.Button()
        Me.btnEmailPostavke = New System.Windows.Forms.Button()
        Me.btnPrijavaRadnogVremena = New System.Windows.Forms.Button()
        Me.btnEvidencijaRadnogVremena = New System.Windows.Forms.Button()
        Me.btnKontrolaRacuna = New System.Windows.Forms.Button()
        Me.btnPromjenaPDVStope = New System.Windows.Forms.Button()
        Me.btnBackupDB = New System.Windows.Forms.Button()
        Me.btnRobno = New System.Windows.Forms.Button()
        Me.btnKnjigaPrometaZakStanje = New System.Windows.Forms.Button()
        Me.btnSmartTable = New System.Windows.Forms.Button()
        Me.btnUcitajIzCenta = New System.Windows.Forms.Button()
        Me.btnStariRacuni = New System.Windows.Forms.Button()
        Me.btnObracunSmjene = New System.Windows.Forms.Button()
        Me.btnTecaj = New System.Windows.Forms.Button()
        Me.btnInfoPoruke = New System.Windows.Forms.Button()
        Me.btnKnjigaPopisa = New System.Windows.Forms.Button()
        Me.lblF9 = New System.Windows.Forms.Label()
        Me.lblF8 = New System.Windows.Forms.Label()
        Me.lblF3 = New System.Windows.Forms.Label()
        Me.btnHH = New System.Windows.Forms.Button()
        Me.btnDokZaCentralu = New System.Windows.Forms.Button()
        Me.btnTipkePlacanja = New System.Windows.Forms.Button()
        Me.btnOtkljucajKonobara = New System.Windows.Forms.Button()
        Me.btnKontrolnaTraka = New System.Windows.Forms.Button()
        Me.btnPeriodicniObracun = New System.Windows.Forms.Button()
        Me.btnObracunBlagajne = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblF12 = New System.Windows.Forms.Label()
        Me.lblF11 = New System.Windows.Forms.Label()
        Me.btnMaticniPodaci = New System.Windows.Forms.Button()
        Me.cboMaticniPodaci = New System.Windows.Forms.ComboBox()
        Me.btnSetup = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblF1 = New System.Windows.Forms.Label()
        Me.btnOtvaranjeDana = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnAzbarPromet = New System.Windows.Forms.Button()
        Me.btnPregledStornoStavki = New System.Windows.Forms.Button()
        Me.btnPregledProdanihArtikala = New System.Windows.Forms.Button()
        Me.btnPrometPoDostavljacima = New System.Windows.Forms.Button()
        Me.lblF7 = New System.Windows.Forms.Label()
        Me.lblF6 = New System.Windows.Forms.Label()
        Me.btnPrometPoPlacanjima = New System.Windows.Forms.Button()
        Me.btnPrometPoBlagajniku = New System.Windows.Forms.Button()
        Me.lblEsc = New System.Windows.Forms.Label()
        Me.lblF10 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.btnFiskalizacija = New System.Windows.Forms.Button()
        Me.btnKraj = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnBrzeTipke
        '
        Me.btnBrzeTipke.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnBrzeTipke.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnBrzeTipke, "btnBrzeTipke")
        Me.btnBrzeTipke.ForeColor = System.Drawing.Color.Maroon
        Me.btnBrzeTipke.Name = "btnBrzeTipke"
        Me.btnBrzeTipke.TabStop = False
        Me.btnBrzeTipke.UseVisualStyleBackColor = False
        '
        'btnFavoriti
        '
        Me.btnFavoriti.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnFavoriti.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnFavoriti, "btnFavoriti")
        Me.btnFavoriti.ForeColor = System.Drawing.Color.Maroon
        Me.btnFavoriti.Name = "btnFavoriti"
        Me.btnFavoriti.TabStop = False
        Me.btnFavoriti.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.btnInventuraSanka)
        Me.GroupBox1.Controls.Add(Me.btnPolog)
        Me.GroupBox1.Controls.Add(Me.btnIspisCjenika)
        Me.GroupBox1.Controls.Add(Me.lblF2)
        Me.GroupBox1.Controls.Add(Me.lblF5)
        Me.GroupBox1.Controls.Add(Me.lblF4)
        Me.GroupBox1.Controls.Add(Me.btnMedjuObracun)
        Me.GroupBox1.Controls.Add(Me.btnOtvoreniStolovi)
        Me.GroupBox1.Controls.Add(Me.btnObracunKonobara)
        Me.GroupBox1.Controls.Add(Me.btnMojiRacuni)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnInventuraSanka
        '
        Me.btnInventuraSanka.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnInventuraSanka.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnInventuraSanka, "btnInventuraSanka")
        Me.btnInventuraSanka.ForeColor = System.Drawing.Color.Maroon
        Me.btnInventuraSanka.Name = "btnInventuraSanka"
        Me.btnInventuraSanka.TabStop = False
        Me.btnInventuraSanka.UseVisualStyleBackColor = False
        '
        'btnPolog
        '
        Me.btnPolog.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPolog.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPolog, "btnPolog")
        Me.btnPolog.ForeColor = System.Drawing.Color.Maroon
        Me.btnPolog.Name = "btnPolog"
        Me.btnPolog.TabStop = False
        Me.btnPolog.UseVisualStyleBackColor = False
        '
        'btnIspisCjenika
        '
        Me.btnIspisCjenika.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnIspisCjenika.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnIspisCjenika, "btnIspisCjenika")
        Me.btnIspisCjenika.ForeColor = System.Drawing.Color.Maroon
        Me.btnIspisCjenika.Name = "btnIspisCjenika"
        Me.btnIspisCjenika.TabStop = False
        Me.btnIspisCjenika.UseVisualStyleBackColor = False
        '
        'lblF2
        '
        resources.ApplyResources(Me.lblF2, "lblF2")
        Me.lblF2.Name = "lblF2"
        '
        'lblF5
        '
        resources.ApplyResources(Me.lblF5, "lblF5")
        Me.lblF5.Name = "lblF5"
        '
        'lblF4
        '
        resources.ApplyResources(Me.lblF4, "lblF4")
        Me.lblF4.Name = "lblF4"
        '
        'btnMedjuObracun
        '
        Me.btnMedjuObracun.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnMedjuObracun.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnMedjuObracun, "btnMedjuObracun")
        Me.btnMedjuObracun.ForeColor = System.Drawing.Color.Maroon
        Me.btnMedjuObracun.Name = "btnMedjuObracun"
        Me.btnMedjuObracun.TabStop = False
        Me.btnMedjuObracun.UseVisualStyleBackColor = False
        '
        'btnOtvoreniStolovi
        '
        Me.btnOtvoreniStolovi.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOtvoreniStolovi.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOtvoreniStolovi, "btnOtvoreniStolovi")
        Me.btnOtvoreniStolovi.ForeColor = System.Drawing.Color.Maroon
        Me.btnOtvoreniStolovi.Name = "btnOtvoreniStolovi"
        Me.btnOtvoreniStolovi.TabStop = False
        Me.btnOtvoreniStolovi.UseVisualStyleBackColor = False
        '
        'btnObracunKonobara
        '
        Me.btnObracunKonobara.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnObracunKonobara.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnObracunKonobara, "btnObracunKonobara")
        Me.btnObracunKonobara.ForeColor = System.Drawing.Color.Maroon
        Me.btnObracunKonobara.Name = "btnObracunKonobara"
        Me.btnObracunKonobara.TabStop = False
        Me.btnObracunKonobara.UseVisualStyleBackColor = False
        '
        'btnMojiRacuni
        '
        Me.btnMojiRacuni.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnMojiRacuni.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnMojiRacuni, "btnMojiRacuni")
        Me.btnMojiRacuni.ForeColor = System.Drawing.Color.Maroon
        Me.btnMojiRacuni.Name = "btnMojiRacuni"
        Me.btnMojiRacuni.TabStop = False
        Me.btnMojiRacuni.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.btn_bh_neposlani)
        Me.GroupBox2.Controls.Add(Me.btnKnjigaPrometa)
        Me.GroupBox2.Controls.Add(Me.btnAzurirajMaticnePodatke)
        Me.GroupBox2.Controls.Add(Me.btnOrdermanPostavke)
        Me.GroupBox2.Controls.Add(Me.btnStoloviNazivi_Def)
        Me.GroupBox2.Controls.Add(Me.btnEmailPostavke)
        Me.GroupBox2.Controls.Add(Me.btnPrijavaRadnogVremena)
        Me.GroupBox2.Controls.Add(Me.btnEvidencijaRadnogVremena)
        Me.GroupBox2.Controls.Add(Me.btnKontrolaRacuna)
        Me.GroupBox2.Controls.Add(Me.btnPromjenaPDVStope)
        Me.GroupBox2.Controls.Add(Me.btnBackupDB)
        Me.GroupBox2.Controls.Add(Me.btnRobno)
        Me.GroupBox2.Controls.Add(Me.btnKnjigaPrometaZakStanje)
        Me.GroupBox2.Controls.Add(Me.btnSmartTable)
        Me.GroupBox2.Controls.Add(Me.btnUcitajIzCenta)
        Me.GroupBox2.Controls.Add(Me.btnStariRacuni)
        Me.GroupBox2.Controls.Add(Me.btnObracunSmjene)
        Me.GroupBox2.Controls.Add(Me.btnTecaj)
        Me.GroupBox2.Controls.Add(Me.btnInfoPoruke)
        Me.GroupBox2.Controls.Add(Me.btnKnjigaPopisa)
        Me.GroupBox2.Controls.Add(Me.lblF9)
        Me.GroupBox2.Controls.Add(Me.lblF8)
        Me.GroupBox2.Controls.Add(Me.lblF3)
        Me.GroupBox2.Controls.Add(Me.btnHH)
        Me.GroupBox2.Controls.Add(Me.btnDokZaCentralu)
        Me.GroupBox2.Controls.Add(Me.btnTipkePlacanja)
        Me.GroupBox2.Controls.Add(Me.btnOtkljucajKonobara)
        Me.GroupBox2.Controls.Add(Me.btnKontrolnaTraka)
        Me.GroupBox2.Controls.Add(Me.btnPeriodicniObracun)
        Me.GroupBox2.Controls.Add(Me.btnObracunBlagajne)
        Me.GroupBox2.Controls.Add(Me.btnBrzeTipke)
        Me.GroupBox2.Controls.Add(Me.btnFavoriti)
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'btn_bh_neposlani
        '
        Me.btn_bh_neposlani.ForeColor = System.Drawing.Color.Maroon
        resources.ApplyResources(Me.btn_bh_neposlani, "btn_bh_neposlani")
        Me.btn_bh_neposlani.Name = "btn_bh_neposlani"
        Me.btn_bh_neposlani.UseVisualStyleBackColor = True
        '
        'btnKnjigaPrometa
        '
        Me.btnKnjigaPrometa.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnKnjigaPrometa.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnKnjigaPrometa, "btnKnjigaPrometa")
        Me.btnKnjigaPrometa.ForeColor = System.Drawing.Color.Maroon
        Me.btnKnjigaPrometa.Name = "btnKnjigaPrometa"
        Me.btnKnjigaPrometa.TabStop = False
        Me.btnKnjigaPrometa.UseVisualStyleBackColor = False
        '
        'btnAzurirajMaticnePodatke
        '
        Me.btnAzurirajMaticnePodatke.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAzurirajMaticnePodatke.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnAzurirajMaticnePodatke, "btnAzurirajMaticnePodatke")
        Me.btnAzurirajMaticnePodatke.ForeColor = System.Drawing.Color.Maroon
        Me.btnAzurirajMaticnePodatke.Name = "btnAzurirajMaticnePodatke"
        Me.btnAzurirajMaticnePodatke.TabStop = False
        Me.btnAzurirajMaticnePodatke.UseVisualStyleBackColor = False
        '
        'btnOrdermanPostavke
        '
        Me.btnOrdermanPostavke.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOrdermanPostavke.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOrdermanPostavke, "btnOrdermanPostavke")
        Me.btnOrdermanPostavke.ForeColor = System.Drawing.Color.Maroon
        Me.btnOrdermanPostavke.Name = "btnOrdermanPostavke"
        Me.btnOrdermanPostavke.TabStop = False
        Me.btnOrdermanPostavke.UseVisualStyleBackColor = False
        '
        'btnStoloviNazivi_Def
        '
        Me.btnStoloviNazivi_Def.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnStoloviNazivi_Def.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnStoloviNazivi_Def, "btnStoloviNazivi_Def")
        Me.btnStoloviNazivi_Def.ForeColor = System.Drawing.Color.Maroon
        Me.btnStoloviNazivi_Def.Name = "btnStoloviNazivi_Def"
        Me.btnStoloviNazivi_Def.TabStop = False
        Me.btnStoloviNazivi_Def.UseVisualStyleBackColor = False
        '
        'btnEmailPostavke
        '
        Me.btnEmailPostavke.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnEmailPostavke.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnEmailPostavke, "btnEmailPostavke")
        Me.btnEmailPostavke.ForeColor = System.Drawing.Color.Maroon
        Me.btnEmailPostavke.Name = "btnEmailPostavke"
        Me.btnEmailPostavke.TabStop = False
        Me.btnEmailPostavke.UseVisualStyleBackColor = False
        '
        'btnPrijavaRadnogVremena
        '
        Me.btnPrijavaRadnogVremena.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPrijavaRadnogVremena.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPrijavaRadnogVremena, "btnPrijavaRadnogVremena")
        Me.btnPrijavaRadnogVremena.ForeColor = System.Drawing.Color.Maroon
        Me.btnPrijavaRadnogVremena.Name = "btnPrijavaRadnogVremena"
        Me.btnPrijavaRadnogVremena.TabStop = False
        Me.btnPrijavaRadnogVremena.UseVisualStyleBackColor = False
        '
        'btnEvidencijaRadnogVremena
        '
        Me.btnEvidencijaRadnogVremena.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnEvidencijaRadnogVremena.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnEvidencijaRadnogVremena, "btnEvidencijaRadnogVremena")
        Me.btnEvidencijaRadnogVremena.ForeColor = System.Drawing.Color.Maroon
        Me.btnEvidencijaRadnogVremena.Name = "btnEvidencijaRadnogVremena"
        Me.btnEvidencijaRadnogVremena.TabStop = False
        Me.btnEvidencijaRadnogVremena.UseVisualStyleBackColor = False
        '
        'btnKontrolaRacuna
        '
        Me.btnKontrolaRacuna.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnKontrolaRacuna.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnKontrolaRacuna, "btnKontrolaRacuna")
        Me.btnKontrolaRacuna.ForeColor = System.Drawing.Color.Maroon
        Me.btnKontrolaRacuna.Name = "btnKontrolaRacuna"
        Me.btnKontrolaRacuna.TabStop = False
        Me.btnKontrolaRacuna.UseVisualStyleBackColor = False
        '
        'btnPromjenaPDVStope
        '
        Me.btnPromjenaPDVStope.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPromjenaPDVStope.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPromjenaPDVStope, "btnPromjenaPDVStope")
        Me.btnPromjenaPDVStope.ForeColor = System.Drawing.Color.Maroon
        Me.btnPromjenaPDVStope.Name = "btnPromjenaPDVStope"
        Me.btnPromjenaPDVStope.TabStop = False
        Me.btnPromjenaPDVStope.UseVisualStyleBackColor = False
        '
        'btnBackupDB
        '
        Me.btnBackupDB.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnBackupDB.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnBackupDB, "btnBackupDB")
        Me.btnBackupDB.ForeColor = System.Drawing.Color.Maroon
        Me.btnBackupDB.Name = "btnBackupDB"
        Me.btnBackupDB.TabStop = False
        Me.btnBackupDB.UseVisualStyleBackColor = False
        '
        'btnRobno
        '
        Me.btnRobno.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRobno.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnRobno, "btnRobno")
        Me.btnRobno.ForeColor = System.Drawing.Color.Maroon
        Me.btnRobno.Name = "btnRobno"
        Me.btnRobno.TabStop = False
        Me.btnRobno.UseVisualStyleBackColor = False
        '
        'btnKnjigaPrometaZakStanje
        '
        Me.btnKnjigaPrometaZakStanje.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnKnjigaPrometaZakStanje.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnKnjigaPrometaZakStanje, "btnKnjigaPrometaZakStanje")
        Me.btnKnjigaPrometaZakStanje.ForeColor = System.Drawing.Color.Maroon
        Me.btnKnjigaPrometaZakStanje.Name = "btnKnjigaPrometaZakStanje"
        Me.btnKnjigaPrometaZakStanje.TabStop = False
        Me.btnKnjigaPrometaZakStanje.UseVisualStyleBackColor = False
        '
        'btnSmartTable
        '
        Me.btnSmartTable.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSmartTable.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnSmartTable, "btnSmartTable")
        Me.btnSmartTable.ForeColor = System.Drawing.Color.Maroon
        Me.btnSmartTable.Name = "btnSmartTable"
        Me.btnSmartTable.TabStop = False
        Me.btnSmartTable.UseVisualStyleBackColor = False
        '
        'btnUcitajIzCenta
        '
        Me.btnUcitajIzCenta.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnUcitajIzCenta.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnUcitajIzCenta, "btnUcitajIzCenta")
        Me.btnUcitajIzCenta.ForeColor = System.Drawing.Color.Maroon
        Me.btnUcitajIzCenta.Name = "btnUcitajIzCenta"
        Me.btnUcitajIzCenta.TabStop = False
        Me.btnUcitajIzCenta.UseVisualStyleBackColor = False
        '
        'btnStariRacuni
        '
        Me.btnStariRacuni.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnStariRacuni.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnStariRacuni, "btnStariRacuni")
        Me.btnStariRacuni.ForeColor = System.Drawing.Color.Maroon
        Me.btnStariRacuni.Name = "btnStariRacuni"
        Me.btnStariRacuni.TabStop = False
        Me.btnStariRacuni.UseVisualStyleBackColor = False
        '
        'btnObracunSmjene
        '
        Me.btnObracunSmjene.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnObracunSmjene.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnObracunSmjene, "btnObracunSmjene")
        Me.btnObracunSmjene.ForeColor = System.Drawing.Color.Maroon
        Me.btnObracunSmjene.Name = "btnObracunSmjene"
        Me.btnObracunSmjene.TabStop = False
        Me.btnObracunSmjene.UseVisualStyleBackColor = False
        '
        'btnTecaj
        '
        Me.btnTecaj.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTecaj.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnTecaj, "btnTecaj")
        Me.btnTecaj.ForeColor = System.Drawing.Color.Maroon
        Me.btnTecaj.Name = "btnTecaj"
        Me.btnTecaj.TabStop = False
        Me.btnTecaj.UseVisualStyleBackColor = False
        '
        'btnInfoPoruke
        '
        Me.btnInfoPoruke.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnInfoPoruke.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnInfoPoruke, "btnInfoPoruke")
        Me.btnInfoPoruke.ForeColor = System.Drawing.Color.Maroon
        Me.btnInfoPoruke.Name = "btnInfoPoruke"
        Me.btnInfoPoruke.TabStop = False
        Me.btnInfoPoruke.UseVisualStyleBackColor = False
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
        'lblF9
        '
        resources.ApplyResources(Me.lblF9, "lblF9")
        Me.lblF9.Name = "lblF9"
        '
        'lblF8
        '
        resources.ApplyResources(Me.lblF8, "lblF8")
        Me.lblF8.Name = "lblF8"
        '
        'lblF3
        '
        resources.ApplyResources(Me.lblF3, "lblF3")
        Me.lblF3.Name = "lblF3"
        '
        'btnHH
        '
        Me.btnHH.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnHH.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnHH, "btnHH")
        Me.btnHH.ForeColor = System.Drawing.Color.Maroon
        Me.btnHH.Name = "btnHH"
        Me.btnHH.TabStop = False
        Me.btnHH.UseVisualStyleBackColor = False
        '
        'btnDokZaCentralu
        '
        Me.btnDokZaCentralu.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnDokZaCentralu.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnDokZaCentralu, "btnDokZaCentralu")
        Me.btnDokZaCentralu.ForeColor = System.Drawing.Color.Maroon
        Me.btnDokZaCentralu.Name = "btnDokZaCentralu"
        Me.btnDokZaCentralu.TabStop = False
        Me.btnDokZaCentralu.UseVisualStyleBackColor = False
        '
        'btnTipkePlacanja
        '
        Me.btnTipkePlacanja.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTipkePlacanja.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnTipkePlacanja, "btnTipkePlacanja")
        Me.btnTipkePlacanja.ForeColor = System.Drawing.Color.Maroon
        Me.btnTipkePlacanja.Name = "btnTipkePlacanja"
        Me.btnTipkePlacanja.TabStop = False
        Me.btnTipkePlacanja.UseVisualStyleBackColor = False
        '
        'btnOtkljucajKonobara
        '
        Me.btnOtkljucajKonobara.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOtkljucajKonobara.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOtkljucajKonobara, "btnOtkljucajKonobara")
        Me.btnOtkljucajKonobara.ForeColor = System.Drawing.Color.Maroon
        Me.btnOtkljucajKonobara.Name = "btnOtkljucajKonobara"
        Me.btnOtkljucajKonobara.TabStop = False
        Me.btnOtkljucajKonobara.UseVisualStyleBackColor = False
        '
        'btnKontrolnaTraka
        '
        Me.btnKontrolnaTraka.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnKontrolnaTraka.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnKontrolnaTraka, "btnKontrolnaTraka")
        Me.btnKontrolnaTraka.ForeColor = System.Drawing.Color.Maroon
        Me.btnKontrolnaTraka.Name = "btnKontrolnaTraka"
        Me.btnKontrolnaTraka.TabStop = False
        Me.btnKontrolnaTraka.UseVisualStyleBackColor = False
        '
        'btnPeriodicniObracun
        '
        Me.btnPeriodicniObracun.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPeriodicniObracun.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPeriodicniObracun, "btnPeriodicniObracun")
        Me.btnPeriodicniObracun.ForeColor = System.Drawing.Color.Maroon
        Me.btnPeriodicniObracun.Name = "btnPeriodicniObracun"
        Me.btnPeriodicniObracun.TabStop = False
        Me.btnPeriodicniObracun.UseVisualStyleBackColor = False
        '
        'btnObracunBlagajne
        '
        Me.btnObracunBlagajne.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnObracunBlagajne.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnObracunBlagajne, "btnObracunBlagajne")
        Me.btnObracunBlagajne.ForeColor = System.Drawing.Color.Maroon
        Me.btnObracunBlagajne.Name = "btnObracunBlagajne"
        Me.btnObracunBlagajne.TabStop = False
        Me.btnObracunBlagajne.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.lblF12)
        Me.GroupBox3.Controls.Add(Me.lblF11)
        Me.GroupBox3.Controls.Add(Me.btnMaticniPodaci)
        Me.GroupBox3.Controls.Add(Me.cboMaticniPodaci)
        Me.GroupBox3.Controls.Add(Me.btnSetup)
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'lblF12
        '
        resources.ApplyResources(Me.lblF12, "lblF12")
        Me.lblF12.Name = "lblF12"
        '
        'lblF11
        '
        resources.ApplyResources(Me.lblF11, "lblF11")
        Me.lblF11.Name = "lblF11"
        '
        'btnMaticniPodaci
        '
        Me.btnMaticniPodaci.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnMaticniPodaci.Image = My.Resources.Resources.ok
        resources.ApplyResources(Me.btnMaticniPodaci, "btnMaticniPodaci")
        Me.btnMaticniPodaci.Name = "btnMaticniPodaci"
        Me.btnMaticniPodaci.TabStop = False
        Me.btnMaticniPodaci.UseVisualStyleBackColor = True
        '
        'cboMaticniPodaci
        '
        Me.cboMaticniPodaci.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboMaticniPodaci.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cboMaticniPodaci, "cboMaticniPodaci")
        Me.cboMaticniPodaci.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboMaticniPodaci.FormattingEnabled = True
        Me.cboMaticniPodaci.Items.AddRange(New Object() {resources.GetString("cboMaticniPodaci.Items"), resources.GetString("cboMaticniPodaci.Items1"), resources.GetString("cboMaticniPodaci.Items2"), resources.GetString("cboMaticniPodaci.Items3"), resources.GetString("cboMaticniPodaci.Items4"), resources.GetString("cboMaticniPodaci.Items5"), resources.GetString("cboMaticniPodaci.Items6"), resources.GetString("cboMaticniPodaci.Items7"), resources.GetString("cboMaticniPodaci.Items8"), resources.GetString("cboMaticniPodaci.Items9"), resources.GetString("cboMaticniPodaci.Items10"), resources.GetString("cboMaticniPodaci.Items11"), resources.GetString("cboMaticniPodaci.Items12")})
        Me.cboMaticniPodaci.Name = "cboMaticniPodaci"
        Me.cboMaticniPodaci.TabStop = False
        '
        'btnSetup
        '
        Me.btnSetup.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSetup.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnSetup, "btnSetup")
        Me.btnSetup.Image = My.Resources.Resources.app_32x32
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.TabStop = False
        Me.btnSetup.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.lblF1)
        Me.GroupBox4.Controls.Add(Me.btnOtvaranjeDana)
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'lblF1
        '
        resources.ApplyResources(Me.lblF1, "lblF1")
        Me.lblF1.Name = "lblF1"
        '
        'btnOtvaranjeDana
        '
        Me.btnOtvaranjeDana.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOtvaranjeDana.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnOtvaranjeDana, "btnOtvaranjeDana")
        Me.btnOtvaranjeDana.ForeColor = System.Drawing.Color.Maroon
        Me.btnOtvaranjeDana.Name = "btnOtvaranjeDana"
        Me.btnOtvaranjeDana.TabStop = False
        Me.btnOtvaranjeDana.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.btnAzbarPromet)
        Me.GroupBox5.Controls.Add(Me.btnPregledStornoStavki)
        Me.GroupBox5.Controls.Add(Me.btnPregledProdanihArtikala)
        Me.GroupBox5.Controls.Add(Me.btnPrometPoDostavljacima)
        Me.GroupBox5.Controls.Add(Me.lblF7)
        Me.GroupBox5.Controls.Add(Me.lblF6)
        Me.GroupBox5.Controls.Add(Me.btnPrometPoPlacanjima)
        Me.GroupBox5.Controls.Add(Me.btnPrometPoBlagajniku)
        Me.GroupBox5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'btnAzbarPromet
        '
        Me.btnAzbarPromet.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAzbarPromet.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnAzbarPromet, "btnAzbarPromet")
        Me.btnAzbarPromet.ForeColor = System.Drawing.Color.Maroon
        Me.btnAzbarPromet.Name = "btnAzbarPromet"
        Me.btnAzbarPromet.TabStop = False
        Me.btnAzbarPromet.UseVisualStyleBackColor = False
        '
        'btnPregledStornoStavki
        '
        Me.btnPregledStornoStavki.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPregledStornoStavki.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPregledStornoStavki, "btnPregledStornoStavki")
        Me.btnPregledStornoStavki.ForeColor = System.Drawing.Color.Maroon
        Me.btnPregledStornoStavki.Name = "btnPregledStornoStavki"
        Me.btnPregledStornoStavki.TabStop = False
        Me.btnPregledStornoStavki.UseVisualStyleBackColor = False
        '
        'btnPregledProdanihArtikala
        '
        Me.btnPregledProdanihArtikala.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPregledProdanihArtikala.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPregledProdanihArtikala, "btnPregledProdanihArtikala")
        Me.btnPregledProdanihArtikala.ForeColor = System.Drawing.Color.Maroon
        Me.btnPregledProdanihArtikala.Name = "btnPregledProdanihArtikala"
        Me.btnPregledProdanihArtikala.TabStop = False
        Me.btnPregledProdanihArtikala.UseVisualStyleBackColor = False
        '
        'btnPrometPoDostavljacima
        '
        Me.btnPrometPoDostavljacima.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPrometPoDostavljacima.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPrometPoDostavljacima, "btnPrometPoDostavljacima")
        Me.btnPrometPoDostavljacima.ForeColor = System.Drawing.Color.Maroon
        Me.btnPrometPoDostavljacima.Name = "btnPrometPoDostavljacima"
        Me.btnPrometPoDostavljacima.TabStop = False
        Me.btnPrometPoDostavljacima.UseVisualStyleBackColor = False
        '
        'lblF7
        '
        resources.ApplyResources(Me.lblF7, "lblF7")
        Me.lblF7.Name = "lblF7"
        '
        'lblF6
        '
        resources.ApplyResources(Me.lblF6, "lblF6")
        Me.lblF6.Name = "lblF6"
        '
        'btnPrometPoPlacanjima
        '
        Me.btnPrometPoPlacanjima.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPrometPoPlacanjima.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPrometPoPlacanjima, "btnPrometPoPlacanjima")
        Me.btnPrometPoPlacanjima.ForeColor = System.Drawing.Color.Maroon
        Me.btnPrometPoPlacanjima.Name = "btnPrometPoPlacanjima"
        Me.btnPrometPoPlacanjima.TabStop = False
        Me.btnPrometPoPlacanjima.UseVisualStyleBackColor = False
        '
        'btnPrometPoBlagajniku
        '
        Me.btnPrometPoBlagajniku.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPrometPoBlagajniku.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnPrometPoBlagajniku, "btnPrometPoBlagajniku")
        Me.btnPrometPoBlagajniku.ForeColor = System.Drawing.Color.Maroon
        Me.btnPrometPoBlagajniku.Name = "btnPrometPoBlagajniku"
        Me.btnPrometPoBlagajniku.TabStop = False
        Me.btnPrometPoBlagajniku.UseVisualStyleBackColor = False
        '
        'lblEsc
        '
        resources.ApplyResources(Me.lblEsc, "lblEsc")
        Me.lblEsc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEsc.Name = "lblEsc"
        '
        'lblF10
        '
        resources.ApplyResources(Me.lblF10, "lblF10")
        Me.lblF10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblF10.Name = "lblF10"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'btnFiskalizacija
        '
        Me.btnFiskalizacija.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnFiskalizacija.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnFiskalizacija, "btnFiskalizacija")
        Me.btnFiskalizacija.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnFiskalizacija.Image = My.Resources.Resources.magic_wand
        Me.btnFiskalizacija.Name = "btnFiskalizacija"
        Me.btnFiskalizacija.TabStop = False
        Me.btnFiskalizacija.UseVisualStyleBackColor = False
        '
        'btnKraj
        '
        Me.btnKraj.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnKraj.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.btnKraj, "btnKraj")
        Me.btnKraj.Image = My.Resources.Resources.delete2
        Me.btnKraj.Name = "btnKraj"
        Me.btnKraj.TabStop = False
        Me.btnKraj.UseVisualStyleBackColor = False
        '
        'frmOstaleFunkcije
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.lblF10)
        Me.Controls.Add(Me.btnFiskalizacija)
        Me.Controls.Add(Me.lblEsc)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnKraj)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmOstaleFunkcije"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnBrzeTipke As System.Windows.Forms.Button
    Friend WithEvents btnKraj As System.Windows.Forms.Button
    Friend WithEvents btnFavoriti As System.Windows.Forms.Button
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnMojiRacuni As System.Windows.Forms.Button
    Friend WithEvents btnOtvoreniStolovi As System.Windows.Forms.Button
    Friend WithEvents btnObracunKonobara As System.Windows.Forms.Button
    Friend WithEvents btnMedjuObracun As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnObracunBlagajne As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnKontrolnaTraka As System.Windows.Forms.Button
    Friend WithEvents btnPeriodicniObracun As System.Windows.Forms.Button
    Friend WithEvents btnOtkljucajKonobara As System.Windows.Forms.Button
    Friend WithEvents btnTipkePlacanja As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOtvaranjeDana As System.Windows.Forms.Button
    Friend WithEvents btnDokZaCentralu As System.Windows.Forms.Button
    Friend WithEvents btnHH As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPrometPoBlagajniku As System.Windows.Forms.Button
    Friend WithEvents btnPrometPoPlacanjima As System.Windows.Forms.Button
    Friend WithEvents btnMaticniPodaci As System.Windows.Forms.Button
    Friend WithEvents cboMaticniPodaci As System.Windows.Forms.ComboBox
    Friend WithEvents lblF1 As System.Windows.Forms.Label
    Friend WithEvents lblF2 As System.Windows.Forms.Label
    Friend WithEvents lblF5 As System.Windows.Forms.Label
    Friend WithEvents lblF4 As System.Windows.Forms.Label
    Friend WithEvents lblF9 As System.Windows.Forms.Label
    Friend WithEvents lblF8 As System.Windows.Forms.Label
    Friend WithEvents lblF3 As System.Windows.Forms.Label
    Friend WithEvents lblF7 As System.Windows.Forms.Label
    Friend WithEvents lblF6 As System.Windows.Forms.Label
    Friend WithEvents lblEsc As System.Windows.Forms.Label
    Friend WithEvents lblF12 As System.Windows.Forms.Label
    Friend WithEvents lblF11 As System.Windows.Forms.Label
    Friend WithEvents btnPrometPoDostavljacima As System.Windows.Forms.Button
    Friend WithEvents btnKnjigaPopisa As System.Windows.Forms.Button
    Friend WithEvents btnInfoPoruke As System.Windows.Forms.Button
    Friend WithEvents btnTecaj As System.Windows.Forms.Button
    Friend WithEvents btnObracunSmjene As System.Windows.Forms.Button
    Friend WithEvents btnStariRacuni As System.Windows.Forms.Button
    Friend WithEvents btnUcitajIzCenta As System.Windows.Forms.Button
    Friend WithEvents btnPregledProdanihArtikala As System.Windows.Forms.Button
    Friend WithEvents btnPregledStornoStavki As System.Windows.Forms.Button
    Friend WithEvents btnSmartTable As System.Windows.Forms.Button
    Friend WithEvents btnIspisCjenika As System.Windows.Forms.Button
    Friend WithEvents btnKnjigaPrometaZakStanje As System.Windows.Forms.Button
    Friend WithEvents btnFiskalizacija As System.Windows.Forms.Button
    Friend WithEvents lblF10 As System.Windows.Forms.Label
    Friend WithEvents btnRobno As System.Windows.Forms.Button
    Friend WithEvents btnBackupDB As System.Windows.Forms.Button
    Friend WithEvents btnPolog As System.Windows.Forms.Button
    Friend WithEvents btnPromjenaPDVStope As System.Windows.Forms.Button
    Friend WithEvents btnKontrolaRacuna As System.Windows.Forms.Button
    Friend WithEvents btnInventuraSanka As System.Windows.Forms.Button
    Friend WithEvents btnEvidencijaRadnogVremena As System.Windows.Forms.Button
    Friend WithEvents btnPrijavaRadnogVremena As System.Windows.Forms.Button
    Friend WithEvents btnEmailPostavke As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnStoloviNazivi_Def As System.Windows.Forms.Button
    Friend WithEvents btnOrdermanPostavke As System.Windows.Forms.Button
    Friend WithEvents btnAzurirajMaticnePodatke As System.Windows.Forms.Button
    Friend WithEvents btnAzbarPromet As System.Windows.Forms.Button
    Friend WithEvents btnKnjigaPrometa As System.Windows.Forms.Button
    Friend WithEvents btn_bh_neposlani As System.Windows.Forms.Button
End Class
