Partial Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnOdjel7 As CButtonLib.CButton
    Friend WithEvents btnOdjel6 As CButtonLib.CButton
    Friend WithEvents btnOdjel5 As CButtonLib.CButton
    Friend WithEvents btnOdjel4 As CButtonLib.CButton
    Friend WithEvents btnOdjel3 As CButtonLib.CButton
    Friend WithEvents btnOdjel2 As CButtonLib.CButton
    Friend WithEvents btnOdjel1 As CButtonLib.CButton
    Friend WithEvents pnlOdjel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlOdjel2 As System.Windows.Forms.Panel
    Friend WithEvents btnOdjel13 As CButtonLib.CButton
    Friend WithEvents btnOdjel24 As CButtonLib.CButton
    Friend WithEvents btnOdjel14 As CButtonLib.CButton
    Friend WithEvents btnOdjel15 As CButtonLib.CButton
    Friend WithEvents btnOdjel23 As CButtonLib.CButton
    Friend WithEvents btnOdjel16 As CButtonLib.CButton
    Friend WithEvents btnOdjel22 As CButtonLib.CButton
    Friend WithEvents btnOdjel17 As CButtonLib.CButton
    Friend WithEvents btnOdjel21 As CButtonLib.CButton
    Friend WithEvents btnOdjel18 As CButtonLib.CButton
    Friend WithEvents btnOdjel19 As CButtonLib.CButton
    Friend WithEvents btnOdjel20 As CButtonLib.CButton
    Friend WithEvents btnDown As CButtonLib.CButton
    Friend WithEvents btnUP As CButtonLib.CButton
    Friend WithEvents lbl_cekam_medij As System.Windows.Forms.Label
    Friend WithEvents btn_podstol_plus As CButtonLib.CButton
    Friend WithEvents btn_podstol7 As CButtonLib.CButton
    Friend WithEvents btn_podstol6 As CButtonLib.CButton
    Friend WithEvents btn_podstol5 As CButtonLib.CButton
    Friend WithEvents btn_podstol4 As CButtonLib.CButton
    Friend WithEvents btn_podstol3 As CButtonLib.CButton
    Friend WithEvents btn_podstol2 As CButtonLib.CButton
    Friend WithEvents btn_podstol1 As CButtonLib.CButton
    Friend WithEvents btn_podstol_all As CButtonLib.CButton
    Friend WithEvents lbl_loyalty_card As System.Windows.Forms.Label
    Friend WithEvents IN2_Timer As System.Windows.Forms.Timer
    Friend WithEvents Stol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BrojNarudzbe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tanjur As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BrStavke As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Stolica As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Naziv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kolicina As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cijena As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
