Partial Class frmKasaUgo_1024

    Inherits System.Windows.Forms.Form

    Friend WithEvents lblIznos As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblStol As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblKonobar As System.Windows.Forms.Label
    Friend WithEvents gbFavoriti As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblNarudzba As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblStolica As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents rbLayer4 As System.Windows.Forms.RadioButton
    Friend WithEvents rbLayer3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbLayer2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbLayer1 As System.Windows.Forms.RadioButton
    Friend WithEvents picHappyHour As System.Windows.Forms.PictureBox
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents nudIDOperatera As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMouse As System.Windows.Forms.NumericUpDown
    Friend WithEvents dgvKasaUgo As System.Windows.Forms.DataGridView
    Friend WithEvents nudGridSelect As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLogout As System.Windows.Forms.Label
    Friend WithEvents gbGrid As System.Windows.Forms.GroupBox
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents btnKraj As CButtonLib.CButton
    Friend WithEvents btnBrisi As CButtonLib.CButton
    Friend WithEvents btnRacun As CButtonLib.CButton
    Friend WithEvents btnSlijedMinus As CButtonLib.CButton
    Friend WithEvents btnSlijedPlus As CButtonLib.CButton
    Friend WithEvents btnSlijed As CButtonLib.CButton
    Friend WithEvents btnMenu As CButtonLib.CButton
    Friend WithEvents btnPodaci1 As CButtonLib.CButton
    Friend WithEvents lblPredracun As System.Windows.Forms.Label
    Friend WithEvents lblOdvagaSVage As System.Windows.Forms.Label
    Friend WithEvents gbRucniUnos As System.Windows.Forms.GroupBox
    Friend WithEvents lblNazivArtikla As System.Windows.Forms.Label
    Friend WithEvents txtKol As System.Windows.Forms.TextBox
    Friend WithEvents txtEAN As System.Windows.Forms.TextBox
    Friend WithEvents pnlSlijed As System.Windows.Forms.Panel
    Friend WithEvents btnTelefon As CButtonLib.CButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblPostojiNovijaVerzija As System.Windows.Forms.Label
    Friend WithEvents Timer4 As System.Windows.Forms.Timer

    Friend WithEvents lblNazivStola As System.Windows.Forms.Label
    Friend WithEvents btnOdjel12 As CButtonLib.CButton
    Friend WithEvents btnOdjel11 As CButtonLib.CButton
    Friend WithEvents btnOdjel10 As CButtonLib.CButton
    Friend WithEvents btnOdjel9 As CButtonLib.CButton
    Friend WithEvents btnOdjel8 As CButtonLib.CButton
End Class
