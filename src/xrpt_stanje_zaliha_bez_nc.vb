''' <summary>
''' Stock list without purchase prices (frmStanjeZaliha, A4): department, article name and stock
''' from the table of the stock grid; dx_ispis fills the header labels.
''' </summary>
Public Class xrpt_stanje_zaliha_bez_nc

End Class
