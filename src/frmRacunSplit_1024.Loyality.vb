' Reprices the lines of the bill grid dgvZaNaplatu for the loyalty card whose number is held in
' btnLoyality.Tag, and writes each changed line back to Narudzbe as a base price (MPC1) plus a
' percentage. Which rule applies depends on a saved setting, the flags on the card's LoyalityCard
' row, and its CjenikLoyality entries. Those entries can be per article or per department. Every
' price lookup is filtered by the place and till numbers shown in nudMT and nudBrKase. After
' repricing, the method asks for free items and for spending loyalty points, with a total
' recalculation before and after the free items.
Imports System.Data.SqlClient
Imports System.Data.OracleClient
Imports System.Security
Imports QRCode
Imports RestSharp
Imports System.Security.Cryptography
Imports Gma.QrCodeNet
Imports Gma.QrCodeNet.Encoding

Partial Public Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' nudMT and nudBrKase supply the MT and Kasa filters used in every Cjenik and CjenikLoyality
    ''' query below, so changing them changes which price list rows are read.
    ''' </summary>
    Friend WithEvents nudBrKase As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMT As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' The Tag of this button carries the loyalty card number; Loyality reads it as text and does
    ''' nothing when it is empty.
    ''' </summary>
    Friend WithEvents btnLoyality As CButtonLib.CButton
    Friend WithEvents IDArtikla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cijena As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Odjel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Popust As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The grid cells read by name below (IDartikla1, Kolicina1, ID1, Cijena1) hold the article id,
    ''' quantity, Narudzbe row id and line total of each bill line.
    ''' </summary>
    Friend WithEvents IDArtikla1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kolicina1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ID1 As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Rows without a matching price are left untouched in both the grid and Narudzbe. Rows that do
    ''' match get a grid line total of quantity times the new unit price, while Narudzbe keeps MPC1
    ''' as Cijena and stores the percentage that turns MPC1 into that unit price.
    ''' </summary>
    Private Sub Loyality()
        Dim SQL As String
        Dim rsKartica As DataTable
        Dim rsOdjel As DataTable
        Dim ds0 As DataTable
        ' The command is built on the shared connection and the current transaction, so every
        ' UPDATE below joins that transaction. The one command object is reused for all of them by
        ' replacing CommandText each time.
        Dim sCmd As New SqlClient.SqlCommand("", myConnection, mTransaction)
        Dim Popust As Decimal = 0
        Dim CijenaKasa As Decimal = 0
        Dim CijenaVeleprodaja As Decimal = 0
        Dim CijenaMPC1 As Decimal
        Dim rs As DataTable
        Try
            ' With no card number on the button there is nothing to apply, so the grid stays as it
            ' is and the free-item and points steps are skipped too.
            If btnLoyality.Tag = "" Then Exit Sub

            ' The setting defaults to "1", so unless it was saved otherwise this branch runs. It
            ' applies price list 2 to every line without reading the card's LoyalityCard row at
            ' all.
            If GetSetting(myEXEname, "Param", "LoyalityUvijekCijena2", "1") = "1" Then
                For iRow = 0 To dgvZaNaplatu.RowCount - 1
                    CijenaKasa = 0
                    CijenaVeleprodaja = 0
                    Popust = 0
                    ' MPC1 is the reference price that every percentage is measured against; an
                    ' article missing from Cjenik gets 0 here.
                    ds0 = SelectResult("Select MPC1 from Cjenik where MT=" & nudMT.Value & " and Kasa=" & nudBrKase.Value & " and IDArtikla=" & dgvZaNaplatu.Rows(iRow).Cells("IDartikla1").Value, False, Nothing)
                    If ds0.Rows.Count > 0 Then
                        CijenaMPC1 = ds0.Rows(0).Item("MPC1")
                    Else
                        CijenaMPC1 = 0
                    End If
                    rs = SelectResult("Select MPC2 as MPC2 from Cjenik where MT=" & nudMT.Value & " and Kasa=" & nudBrKase.Value & " and IDArtikla=" & dgvZaNaplatu.Rows(iRow).Cells("IDartikla1").Value, False, Nothing)
                    If rs.Rows.Count > 0 Then
                        ' A missing or zero MPC2 skips the line, so the article keeps its current
                        ' grid value.
                        If rs.Rows(0).Item("MPC2") <> 0 Then
                            CijenaKasa = CijenaMPC1
                            CijenaVeleprodaja = rs.Rows(0).Item("MPC2")
                            If CijenaVeleprodaja >= CijenaKasa Then
                                ' When the MPC2 price is at or above MPC1 the stored percentage is
                                ' negative. For example, MPC1 = 10 and MPC2 = 12 gives
                                ' -((12-10)/10)*100 = -20.
                                Popust = -((CijenaVeleprodaja - CijenaKasa) / Math.Abs(CijenaKasa)) * 100
                            Else
                                ' Here the raw expression is negative, and swapping the minus sign
                                ' for a plus in its text turns it into a positive discount. For
                                ' example, MPC1 = 10 and MPC2 = 8 gives (8-10)/10*100 = -20, which
                                ' becomes "+20" and then 20. Both branches therefore store (MPC1 -
                                ' MPC2)/|MPC1|*100.
                                Popust = CDec(Replace(CStr((((CijenaVeleprodaja - CijenaKasa) / Math.Abs(CijenaKasa)) * 100)), "-", "+"))
                            End If
                            dgvZaNaplatu.Rows(iRow).Cells("Cijena1").Value = dgvZaNaplatu.Rows(iRow).Cells("Kolicina1").Value * rs.Rows(0).Item("MPC2")
                            ' Replace swaps a comma decimal separator for a dot so the numbers
                            ' form valid SQL literals whatever the culture. With the example
                            ' above, quantity 3 puts 24 in the grid and stores Cijena 10, Popust
                            ' 20.
                            SQL = "UPDATE Narudzbe SET Cijena=" & Replace(CijenaMPC1, ",", ".") & ",  Popust = " & Replace(Popust, ",", ".") & " where ID = " & dgvZaNaplatu.Rows(iRow).Cells("ID1").Value
                            sCmd.CommandText = SQL
                            sCmd.ExecuteNonQuery()
                        End If
                    End If
                Next
            Else
                rsKartica = Nothing
                ' The card number is quoted with doubled apostrophes. Only the first matching row
                ' is used for the card's flags.
                rsKartica = modPCKasa.SelectResult("Select * from LoyalityCard where Kartica='" & Replace(btnLoyality.Tag, "'", "''") & "'", False, Nothing)
                Dim Cjenik As Boolean = CBool(rsKartica.Rows(0).Item("Cjenik"))
                Dim PopustArtikli As Boolean = CBool(rsKartica.Rows(0).Item("Popust"))
                Dim BrojCjenika As Integer = CInt(rsKartica.Rows(0).Item("BrojCjenika"))
                Dim IznosPopusta As Decimal = CDec(rsKartica.Rows(0).Item("IznosPopusta"))
                Dim SviArtikli As Boolean = CBool(rsKartica.Rows(0).Item("SviArtikli"))
                Dim Cijena As Integer
                Dim RecNr As Integer
                Dim RecNrOdjel As Integer
                ' This first load of the card's CjenikLoyality entries only decides below whether
                ' the card has any entries for this MT; rs is overwritten later.
                SQL = "select * from CjenikLoyality where LoyalityKartica='" & Replace(btnLoyality.Tag, "'", "''") & "' and MT=" & nudMT.Value
                rs = SelectResult(SQL, False, Nothing)
                ' A card marked for all articles gets one rule for every line, and its per-article
                ' and per-department entries are ignored.
                If SviArtikli Then
                    For iRow = 0 To dgvZaNaplatu.RowCount - 1
                        CijenaKasa = 0
                        CijenaVeleprodaja = 0
                        Popust = 0
                        ds0 = SelectResult("Select MPC1 from Cjenik where MT=" & nudMT.Value & " and Kasa=" & nudBrKase.Value & " and IDArtikla=" & dgvZaNaplatu.Rows(iRow).Cells("IDartikla1").Value, False, Nothing)
                        If ds0.Rows.Count > 0 Then
                            CijenaMPC1 = ds0.Rows(0).Item("MPC1")
                        Else
                            CijenaMPC1 = 0
                        End If
                        If PopustArtikli Then
                            ' A flat card discount: MPC1 10, IznosPopusta 15 and quantity 2 give
                            ' 10*(1-0.15)*2 = 17 in the grid, with Popust 15 stored.
                            dgvZaNaplatu.Rows(iRow).Cells("Cijena1").Value = (CijenaMPC1 * (1 - (IznosPopusta / 100))) * dgvZaNaplatu.Rows(iRow).Cells("Kolicina1").Value
                            SQL = "UPDATE Narudzbe SET Cijena=" & Replace(CijenaMPC1, ",", ".") & ", Popust = " & Replace(IznosPopusta, ",", ".") & " where ID = " & dgvZaNaplatu.Rows(iRow).Cells("ID1").Value
                            sCmd.CommandText = SQL
                            sCmd.ExecuteNonQuery()
                        Else
                            ' BrojCjenika picks the price column by number, so 3 reads MPC3. The
                            ' "<> 0" filter means articles with no price in that column return no
                            ' row and are left unchanged.
                            Cijena = BrojCjenika
                            rs = SelectResult("Select MPC" & Cijena.ToString & " as Cijena from Cjenik where MPC" & Cijena.ToString & " <> 0 and MT=" & nudMT.Value & " and Kasa=" & nudBrKase.Value & " and IDArtikla=" & dgvZaNaplatu.Rows(iRow).Cells("IDartikla1").Value, False, Nothing)
                            If rs.Rows.Count > 0 Then
                                CijenaKasa = CijenaMPC1
                                CijenaVeleprodaja = rs.Rows(0).Item("Cijena")
                                If CijenaVeleprodaja >= CijenaKasa Then
                                    Popust = -((CijenaVeleprodaja - CijenaKasa) / Math.Abs(CijenaKasa)) * 100
                                Else
                                    Popust = CDec(Replace(CStr((((CijenaVeleprodaja - CijenaKasa) / Math.Abs(CijenaKasa)) * 100)), "-", "+"))
                                End If
                                dgvZaNaplatu.Rows(iRow).Cells("Cijena1").Value = dgvZaNaplatu.Rows(iRow).Cells("Kolicina1").Value * rs.Rows(0).Item("Cijena")
                                SQL = "UPDATE Narudzbe SET Cijena=" & Replace(CijenaMPC1, ",", ".") & ", Popust = " & Replace(Popust, ",", ".") & " where ID = " & dgvZaNaplatu.Rows(iRow).Cells("ID1").Value
                                sCmd.CommandText = SQL
                                sCmd.ExecuteNonQuery()
                            End If
                        End If

                    Next
                Else
                    ' Without this flag the card has to have CjenikLoyality entries for this MT,
                    ' otherwise no line is repriced here.
                    If (rs.Rows.Count > 0 And SviArtikli = False) Then
                        For iRow = 0 To dgvZaNaplatu.RowCount - 1
                            CijenaKasa = 0
                            CijenaVeleprodaja = 0
                            Popust = 0
                            ' First pass: only article-level entries (Odjel = 0) are matched, each
                            ' looked up by the line's article id.
                            SQL = "select * from CjenikLoyality where LoyalityKartica='" & Replace(btnLoyality.Tag, "'", "''") & "' and MT=" & nudMT.Value & " and IDArtikla=" & dgvZaNaplatu.Rows(iRow).Cells("IDartikla1").Value & " and Odjel = 0"
                            rs = SelectResult(SQL, False, Nothing)
                            If rs.Rows.Count > 0 Then
                                ds0 = SelectResult("Select MPC1 from Cjenik where MT=" & nudMT.Value & " and Kasa=" & nudBrKase.Value & " and IDArtikla=" & dgvZaNaplatu.Rows(iRow).Cells("IDartikla1").Value, False, Nothing)
                                If ds0.Rows.Count > 0 Then
                                    CijenaMPC1 = ds0.Rows(0).Item("MPC1")
                                Else
                                    CijenaMPC1 = 0
                                End If
                                ' The entry's own Popust flag chooses between its flat percentage
                                ' and a numbered price list, the same two rules the card-level
                                ' flags use above.
                                If rs.Rows(0).Item("Popust") = True Then
                                    dgvZaNaplatu.Rows(iRow).Cells("Cijena1").Value = (CijenaMPC1 * (1 - (rs.Rows(0).Item("IznosPopusta") / 100))) * dgvZaNaplatu.Rows(iRow).Cells("Kolicina1").Value
                                    SQL = "UPDATE Narudzbe SET Cijena=" & Replace(CijenaMPC1, ",", ".") & ", Popust = " & Replace(rs.Rows(0).Item("IznosPopusta"), ",", ".") & " where ID = " & dgvZaNaplatu.Rows(iRow).Cells("ID1").Value
                                    sCmd.CommandText = SQL
                                    sCmd.ExecuteNonQuery()
                                Else
                                    ' rs is reused for the price query, which is safe because the
                                    ' next row queries CjenikLoyality again.
                                    RecNr = rs.Rows(0).Item("BrojCjenika")
                                    rs = SelectResult("Select MPC" & RecNr.ToString & " as Cijena from Cjenik where MPC" & RecNr.ToString & " <> 0 and MT=" & nudMT.Value & " and Kasa=" & nudBrKase.Value & " and IDArtikla=" & dgvZaNaplatu.Rows(iRow).Cells("IDartikla1").Value, False, Nothing)
                                    If rs.Rows.Count > 0 Then
                                        CijenaKasa = CijenaMPC1
                                        CijenaVeleprodaja = rs.Rows(0).Item("Cijena")
                                        If CijenaVeleprodaja >= CijenaKasa Then
                                            Popust = -((CijenaVeleprodaja - CijenaKasa) / Math.Abs(CijenaKasa)) * 100
                                        Else
                                            Popust = CDec(Replace(CStr((((CijenaVeleprodaja - CijenaKasa) / Math.Abs(CijenaKasa)) * 100)), "-", "+"))
                                        End If
                                        dgvZaNaplatu.Rows(iRow).Cells("Cijena1").Value = dgvZaNaplatu.Rows(iRow).Cells("Kolicina1").Value * rs.Rows(0).Item("Cijena")
                                        SQL = "UPDATE Narudzbe SET Cijena=" & Replace(CijenaMPC1, ",", ".") & ", Popust = " & Replace(Popust, ",", ".") & " where ID = " & dgvZaNaplatu.Rows(iRow).Cells("ID1").Value
                                        sCmd.CommandText = SQL
                                        sCmd.ExecuteNonQuery()
                                    End If
                                End If
                            End If
                        Next
                        'Ovo odolje ih dobavljaj drugačije
                        For iRow = 0 To dgvZaNaplatu.RowCount - 1
                            CijenaKasa = 0
                            CijenaVeleprodaja = 0
                            Popust = 0
                            ' Second pass over the same rows, acting only where no article-level
                            ' entry exists. An article entry therefore always takes priority over
                            ' its department's entry, and no line is repriced twice.
                            SQL = "select * from CjenikLoyality where LoyalityKartica='" & Replace(btnLoyality.Tag, "'", "''") & "' and MT=" & nudMT.Value & " and IDArtikla=" & dgvZaNaplatu.Rows(iRow).Cells("IDartikla1").Value & " and Odjel = 0"
                            rs = SelectResult(SQL, False, Nothing)
                            If rs.Rows.Count = 0 Then
                                rsOdjel = SelectResult("Select Odjel from Artikli where ID=" & dgvZaNaplatu.Rows(iRow).Cells("IDArtikla1").Value, False, Nothing)
                                ' The article's department number is read from Artikli, taking the
                                ' first row returned.
                                Dim OdjelArtikla As Integer = rsOdjel.Rows(0).Item("Odjel")
                                ' For department entries (Odjel = 1) the IDArtikla column holds
                                ' the department number instead of an article id.
                                rsOdjel = SelectResult("Select * from CjenikLoyality  where MT = " & nudMT.Value & " and LoyalityKartica='" & Replace(btnLoyality.Tag, "'", "''") & "'" & " and Odjel = 1 and IDArtikla=" & OdjelArtikla, False, Nothing)
                                If rsOdjel.Rows.Count > 0 Then
                                    ds0 = SelectResult("Select MPC1 from Cjenik where MT=" & nudMT.Value & " and Kasa=" & nudBrKase.Value & " and IDArtikla=" & dgvZaNaplatu.Rows(iRow).Cells("IDartikla1").Value, False, Nothing)
                                    If ds0.Rows.Count > 0 Then
                                        CijenaMPC1 = ds0.Rows(0).Item("MPC1")
                                    Else
                                        CijenaMPC1 = 0
                                    End If
                                    If rsOdjel.Rows(0).Item("Popust") = True Then
                                        ' Same flat-percentage rule as the article-level pass,
                                        ' using the department entry's IznosPopusta.
                                        dgvZaNaplatu.Rows(iRow).Cells("Cijena1").Value = (CijenaMPC1 * (1 - (rsOdjel.Rows(0).Item("IznosPopusta") / 100))) * dgvZaNaplatu.Rows(iRow).Cells("Kolicina1").Value
                                        SQL = "UPDATE Narudzbe SET Cijena=" & Replace(CijenaMPC1, ",", ".") & ",  Popust = " & Replace(rsOdjel.Rows(0).Item("IznosPopusta"), ",", ".") & " where ID = " & dgvZaNaplatu.Rows(iRow).Cells("ID1").Value
                                        sCmd.CommandText = SQL
                                        sCmd.ExecuteNonQuery()
                                    Else
                                        RecNrOdjel = rsOdjel.Rows(0).Item("BrojCjenika")
                                        ' Same numbered price list rule as the article-level pass,
                                        ' using the department entry's BrojCjenika; a zero or
                                        ' missing price leaves the line unchanged.
                                        ds0 = SelectResult("Select MPC" & RecNrOdjel.ToString & " as Cijena from Cjenik where MPC" & RecNrOdjel.ToString & " <> 0 and MT=" & nudMT.Value & " and Kasa=" & nudBrKase.Value & " and IDArtikla=" & dgvZaNaplatu.Rows(iRow).Cells("IDartikla1").Value, False, Nothing)
                                        If ds0.Rows.Count > 0 Then
                                            CijenaKasa = CijenaMPC1
                                            CijenaVeleprodaja = ds0.Rows(0).Item("Cijena")
                                            If CijenaVeleprodaja >= CijenaKasa Then
                                                Popust = -((CijenaVeleprodaja - CijenaKasa) / Math.Abs(CijenaKasa)) * 100
                                            Else
                                                Popust = CDec(Replace(CStr((((CijenaVeleprodaja - CijenaKasa) / Math.Abs(CijenaKasa)) * 100)), "-", "+"))
                                            End If
                                            dgvZaNaplatu.Rows(iRow).Cells("Cijena1").Value = dgvZaNaplatu.Rows(iRow).Cells("Kolicina1").Value * ds0.Rows(0).Item("Cijena")
                                            SQL = "UPDATE Narudzbe SET Cijena=" & Replace(CijenaMPC1, ",", ".") & ", Popust = " & Replace(Popust, ",", ".") & " where ID = " & dgvZaNaplatu.Rows(iRow).Cells("ID1").Value
                                            sCmd.CommandText = SQL
                                            sCmd.ExecuteNonQuery()
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            End If
            'Povikaj funkciju za pridobivanje gratis artikla (ako je suvorena akcija)
            Iznos()

            ' Free items are requested for the card only after all repricing is done, and Iznos
            ' runs both before and after so it works on the updated grid each time.
            LoyalityGratis(btnLoyality.Tag)
            ' After this second recalculation, the points step reads lblIznos.Text, converted with
            ' Convert.ToDecimal under the current culture, as the amount available for spending
            ' loyalty points.
            Iznos()


            'Na kraju provjeri da li je potrebno povući trošenje LoyalityBodova
            'Ovo iskoristi samo ako udovoljava točno određenom uvjetu (npr u lou kao btnLoyality.Tag nakon određenog vremena - tjedan ili više)
            IskoristiLoyalityBodove(btnLoyality.Tag, Convert.ToDecimal(lblIznos.Text))
        Catch ex As Exception
            ' Any failure, including a failed UPDATE, ends the whole method. Lines not yet
            ' processed keep their old prices, UPDATEs already run stay in the transaction, and
            ' the free-item and points steps do not run. An open pnl_radim form gets a
            ' poruka_radim call before the error box is shown.
            If Application.OpenForms.OfType(Of pnl_radim).Any Then
                poruka_radim(True, "", "")
            End If
            ' The error box joins a resource text with the exception message.
            moj_msgbox(My.Resources.GREŠKA_PRI_ČITANJU_LOYALITY_KA & vbNewLine & vbNewLine & ex.Message, My.Resources.LOYALITY, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
End Class
