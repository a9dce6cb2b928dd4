Partial Class frmKasa
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnVirman As System.Windows.Forms.Button
    Friend WithEvents nudIDPartnera As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNazivPartnera As System.Windows.Forms.Label
    Friend WithEvents lblOdgoda As System.Windows.Forms.Label
    Friend WithEvents lblPopustPartnera As System.Windows.Forms.Label
    Friend WithEvents nudPopust As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblKorisnik As System.Windows.Forms.Label
    Friend WithEvents btnPodaci1 As System.Windows.Forms.Button
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents btnUnosCijene As System.Windows.Forms.Button
    Friend WithEvents btnMinus As System.Windows.Forms.Button
    Friend WithEvents btnZalihaUdaljeno As System.Windows.Forms.Button
    Friend WithEvents nudPopustCijeliRacun As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnBezPoreza As System.Windows.Forms.Button
    Friend WithEvents btnParagon As System.Windows.Forms.Button
    Friend WithEvents btnOtvoreniOpis As System.Windows.Forms.Button
    Friend WithEvents btnUzmiSVage As System.Windows.Forms.Button
    Friend WithEvents lblOdvagaSVage As System.Windows.Forms.Label
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BrStavke As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kolicina As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Popust As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MPC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Iznos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vrsta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ambalaza As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Gratis As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
