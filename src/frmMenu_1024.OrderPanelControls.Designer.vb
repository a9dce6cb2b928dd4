Partial Class frmMenu_1024
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblNarudzba As System.Windows.Forms.Label
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents lblStol As System.Windows.Forms.Label
    Friend WithEvents nudPrikazaniOdjel As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblVisakArtikala As System.Windows.Forms.Label
    Friend WithEvents dgvNarudzba As System.Windows.Forms.DataGridView
    Friend WithEvents nudIDOperatera As System.Windows.Forms.NumericUpDown
    Friend WithEvents Oman_Fax As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblStolica As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblUkupniIznos As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblIznosNarudzbe As System.Windows.Forms.Label
    Friend WithEvents lblPolaPola As System.Windows.Forms.Label
    Friend WithEvents lblZadnjaStavkaKasa As System.Windows.Forms.Label
    Friend WithEvents cbtnOdjel1 As CButtonLib.CButton
    Friend WithEvents cbtnOdjelDown As CButtonLib.CButton
    Friend WithEvents cbtnOdjelUp As CButtonLib.CButton
    Friend WithEvents cbtnOdjel10 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel9 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel8 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel7 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel6 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel5 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel4 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel3 As CButtonLib.CButton
    Friend WithEvents cbtnOdjel2 As CButtonLib.CButton
    Friend WithEvents btnSlijedMinus As CButtonLib.CButton
    Friend WithEvents btnSlijedPlus As CButtonLib.CButton
    Friend WithEvents btnFavoriti As CButtonLib.CButton
    Friend WithEvents cbtnFax As CButtonLib.CButton
    Friend WithEvents cbtnABC As CButtonLib.CButton
    Friend WithEvents cbtnPredefPoruke As CButtonLib.CButton
    Friend WithEvents cbtnSveOpcije As CButtonLib.CButton
    Friend WithEvents cbtnOpcije As CButtonLib.CButton
    Friend WithEvents cbtnPolPol As CButtonLib.CButton
    Friend WithEvents cbtnKolicina As CButtonLib.CButton
End Class
