Partial Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    Friend WithEvents IDArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ispisano As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents OpcijaIDGrupe1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijaID1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijaID2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijaIDGrupe3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijaID3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijaIDGrupe4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijaID4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijaIDGrupe5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpcijaID5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
