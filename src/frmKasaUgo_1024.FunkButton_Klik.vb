Partial Public Class frmKasaUgo_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The fourteen function keys built by PostaviFunkcijskeTipke all come here. Each key's Tag is
    ''' its function code, and the code runs the routine its caption names; codes 1001 to 1008 open
    ''' groups 1 to 8. A key that was held long enough for _timer_Tick to act does nothing more.
    ''' </summary>
    Private Sub FunkButton_Klik(ByVal sender As Object, ByVal e As System.EventArgs)
        _timer.Stop()
        If _odradjen_long_press Then
            _odradjen_long_press = False
            Exit Sub
        End If
        LogoutTimer()

        Dim Kod As Integer = CInt(CType(sender, Control).Tag)
        Select Case Kod
            Case 1
                FunkLadica()
            Case 2
                FunkPremjestiNaDrugiStol()
            Case 3
                FunkKopijaNarudzbe()
            Case 4
                FunkPredajStolDrugomBlagajniku()
            Case 5
                FunkStolac()
            Case 6
                FunkKolicina()
            Case 7
                FunkGotovina()
            Case 9, 45
                FunkDodatneOpcijeArtikala1()
            Case 11
                FunkBrisiSveStavke()
            Case 12
                PolaPola()
            Case 13, 44
                PredefiniranePoruke()
            Case 14
                FunkPrinter()
            Case 15
                FunkParking()
            Case 16
                FunkBon()
            Case 17
                FunkUzmiSVage(GetSetting(myEXEname, "Param", "PortVage", "COM1"))
            Case 18
                FunkUzmiSVage(GetSetting(myEXEname, "Param", "PortVage2", "COM1"))
            Case 19
                FunkAkontacija()
            Case 20
                FunkIzvratNovca()
            Case 21
                FunkR1Gotovinski()
            Case 22
                FunkRezervacija()
            Case 23
                FunkReklamacija()
            Case 24
                FunkDokumentiZaCentralu()
            Case 25
                FunkMojiRacuni()
            Case 26
                FunkZakljuceniRacuni()
            Case 27
                FunkPorez2()
            Case 28
                FunkOtvaranjeStola()
            Case 29
                FunkPrikaziStavkeZbirno()
            Case 30
                FunkVipStol()
            Case 31
                FunkIspisNarudzbe()
            Case 32
                FunkUplataIsplata()
            Case 33
                FunkMalaPorcija()
            Case 34
                PlusMinusArtikl(False)
            Case 35
                PlusMinusArtikl(True)
            Case 36
                FunkPrepaidUplata()
            Case 37
                FunkPrepaidNaplata()
            Case 38
                FunkPrepaidStanje()
            Case 39
                FunkMinimiziraj()
            Case 40
                FunkBrojOsoba(sender)
            Case 41
                Funk_gantner_media_info()
            Case 42
                FunkLoyalty()
            Case 43
                FunkRukopis()
            Case 10, 46
                FunkSveOpcije()
            Case 47
                FunkKonzumacijaPersonal()
            Case 1001 To 1008
                PrikaziGrupu(Kod - 1000)
        End Select
    End Sub

    ''' <summary>
    ''' Holding the VIP TABLE key (code 30) starts the long-press count that _timer_Tick uses to move
    ''' the table's orders back from the VIP table, as holding a sub-table key does for its name.
    ''' </summary>
    Private Sub FunkButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        _odradjen_long_press = False
        If CInt(CType(sender, Control).Tag) = 30 Then
            _long_press_button = "VIP"
            milliseconds = 0
            _timer.Start()
        End If
    End Sub

    ''' <summary>
    ''' The info picture in a line's Detalji cell shows that order line's details.
    ''' </summary>
    Private Sub dgvKasaUgo_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvKasaUgo.CellContentClick
        If e.RowIndex < 0 OrElse dgvKasaUgo.Columns(e.ColumnIndex).Name <> "Detalji" Then Exit Sub
        LogoutTimer()
        With dgvKasaUgo.Rows(e.RowIndex)
            frmDetaljiNarudzbe.InfoNarudzbe(.Cells("Stol").Value, .Cells("Stolica").Value, .Cells("BrojNarudzbe").Value, .Cells("BrStavke").Value)
        End With
    End Sub

End Class
