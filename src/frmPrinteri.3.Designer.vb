Partial Class frmPrinteri
    Inherits System.Windows.Forms.Form

End Class
