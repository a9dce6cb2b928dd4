Partial Class frmVisestrukoPlacanje
    Inherits System.Windows.Forms.Form

    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPreostaliIznos As System.Windows.Forms.Label
    Friend WithEvents lblPrimljeniIznos As System.Windows.Forms.Label
    Friend WithEvents lblIznosRacuna As System.Windows.Forms.Label
    Friend WithEvents nudPrimljeniIznos As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudIznosRacuna As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPreostaliIznos As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbEFT As System.Windows.Forms.GroupBox
    Friend WithEvents dgv1 As System.Windows.Forms.DataGridView
    Friend WithEvents PlacanjaBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RenveRiaDataSetBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RenveRiaDataSet As SmartPOS.RenveRiaDataSet
    Friend WithEvents lblTrgovina As System.Windows.Forms.Label
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnEFT3 As CButtonLib.CButton
    Friend WithEvents btnEFT2 As CButtonLib.CButton
    Friend WithEvents btnEFT1 As CButtonLib.CButton
    Friend WithEvents btnNaplatiSve As CButtonLib.CButton
    Friend WithEvents btnEFT8 As CButtonLib.CButton
    Friend WithEvents btnEFT7 As CButtonLib.CButton
    Friend WithEvents btnEFT6 As CButtonLib.CButton
    Friend WithEvents btnEFT5 As CButtonLib.CButton
    Friend WithEvents btnEFT4 As CButtonLib.CButton
    Friend WithEvents btnNUM As CButtonLib.CButton
    Friend WithEvents btnPotvrda As CButtonLib.CButton
    Friend WithEvents btnIzlaz As CButtonLib.CButton
    Friend WithEvents lblPopustCijeliRacun As System.Windows.Forms.Label
    Friend WithEvents nudPopustCijeliRacun As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnR1 As CButtonLib.CButton
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Popust As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Iznos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vrsta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Odabir1 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Odabir As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents BrojKartice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BrojPotvrde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BrojOdobrenja As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BrojRata As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Odgoda1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NazivEFT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sifra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ObaveznaIdentifikacija As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nudPopustRacunIznos As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPopustCijeliRacunIznos As System.Windows.Forms.Label
    Friend WithEvents lblbtnBezR1 As System.Windows.Forms.Label
    Friend WithEvents lblbtnR1 As System.Windows.Forms.Label

    Public Event DataReceived As System.IO.Ports.SerialDataReceivedEventHandler
End Class
