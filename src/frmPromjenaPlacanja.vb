''' <summary>
''' On load, fills the grid with RacuniP rows whose ID equals the numeric box value, each with its
''' VrstePlacanja name.
''' </summary>
Public Class frmPromjenaPlacanja
    Private Sub frmPromjenaPlacanja_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Prikaz()
    End Sub
    Sub Prikaz()
        ' The LEFT JOIN keeps RacuniP rows whose IDPlacanja matches no VrstePlacanja row, and
        ' their Naziv comes back empty.
        Me.dgvPlacanja.DataSource = modPCKasa.SelectResult("Select RacuniP.ID, VrstePlacanja.Naziv, RacuniP.Iznos from RacuniP LEFT JOIN VrstePlacanja on RacuniP.IDPlacanja=VrstePlacanja.ID where RacuniP.ID=" & Me.nudIDRacuna.Value, False, Nothing)
    End Sub
End Class
