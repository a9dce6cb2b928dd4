Partial Class frmArtikliTrg
    Inherits System.Windows.Forms.Form

End Class
