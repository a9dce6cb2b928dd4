' Applies discounts to a receipt or its order lines and rebuilds the stored tax breakdown to
' match. UpdateRacuniGKodSkidanjaBodova writes a loyalty-points discount onto a receipt header, in
' either the regular or the hotel tables. It then regenerates the per-line tax rows from the
' discounted prices, deducts the redeemed points from the card and logs the redemption.
' DodajPopustZaVirman applies a customer's rebate to allowed order lines, both in the database and
' in the dgvZaNaplatu grid, and then calls Iznos. Both methods run their SQL on the form's shared
' myConnection and on mTransaction when it is set.
Imports System.Data.SqlClient

Partial Public Class frmRacunSplit_1024
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its Tag is read by DodajPopustZaVirman, where any value other than "0" makes it call
    ''' SkiniPorez.
    ''' </summary>
    Friend WithEvents btnOslobođenoPoreza As CButtonLib.CButton
    Friend WithEvents Kolicina As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Hotel switches every statement from RacuniG/RacuniS/RacuniPorezi to
    ''' H_Glava/H_Stavke/H_Porezi; the steps are otherwise identical.
    ''' </summary>
    Private Sub UpdateRacuniGKodSkidanjaBodova(ByVal IDRacuna As Long, ByVal Kartica As String, Optional Hotel As Boolean = False)

        ' A discount label of exactly "0" means no points were redeemed, so nothing is written and
        ' no points are deducted.
        If lblBodoviPopust.Text = "0" Then Exit Sub

        Dim str As String = ""
        ' The command takes whatever mTransaction holds now; if that is Nothing, its Transaction
        ' is set once one is begun below, because ADO.NET rejects a command that lacks its
        ' connection's pending transaction.
        Dim myCommand As SqlClient.SqlCommand = New SqlCommand(str, myConnection, mTransaction)
        Dim myDT As DataTable = Nothing
        Dim _Osnovica As Decimal = 0
        ' The caller has already committed the receipt, so these statements get their own
        ' transaction and are undone together when one of them fails.
        Dim mVlastita As Boolean = IsNothing(mTransaction)

        Try
            If mVlastita Then mTransaction = myConnection.BeginTransaction : myCommand.Transaction = mTransaction

            If Not Hotel Then
                ' Replacing the comma turns a label such as "12,5" into "12.5" so SQL reads it as
                ' one number.
                str = "UPDATE RacuniG SET Popust = " & Replace(lblBodoviPopust.Text, ",", ".") & " where ID = " & IDRacuna

            Else
                str = "UPDATE H_Glava SET Popust = " & Replace(lblBodoviPopust.Text, ",", ".") & " where ID = " & IDRacuna

            End If
            myCommand.CommandText = str
            myCommand.ExecuteNonQuery()

            If Not Hotel Then
                ' Yields one row per receipt line with its article's VAT rate and, from MTPP for
                ' the current nudMT location, the second tax; a line whose article has no match in
                ' PoreziPDV or MTPP is left out and so gets no tax rows.
                myDT = SelectResult("Select y.ID,y.BrStavke,y.Kolicina,y.mpc,y.PDVID,y.PDVStopa,y.PPID,y.PPStopa,y.PopustS, RacuniG.Popust as PopustG,y.Ambalaza from (Select x.artikliid,x.PDVID,x.PDVStopa,x.PPID,x.PPStopa,RacuniS.Popust as PopustS,RacuniS.ID,RacuniS.BrStavke, RacuniS.Kolicina, RacuniS.MPC, RacuniS.Ambalaza from (Select Artikli.ID as ArtikliID, PoreziPDV.ID as PDVID, PoreziPDV.Stopa as PDVStopa,  MTPP.ppid as PPID, MTPP.Stopa as PPStopa from Artikli inner join PoreziPDV on porezipdv.ID = artikli.Porez inner join mtpp on mtpp.ppid = artikli.pp where MT=" & nudMT.Value & ")x inner join racunis on racunis.IDArtikla=x.ArtikliID)y inner join RacuniG on RacuniG.ID = y.ID where RacuniG.ID = " & IDRacuna, False, Nothing)
            Else
                myDT = SelectResult("Select y.ID,y.BrStavke,y.Kolicina,y.mpc,y.PDVID,y.PDVStopa,y.PPID,y.PPStopa,y.PopustS, H_Glava.Popust as PopustG,y.Ambalaza from (Select x.artikliid,x.PDVID,x.PDVStopa,x.PPID,x.PPStopa,H_Stavke.Popust as PopustS,H_Stavke.ID,H_Stavke.BrStavke, H_Stavke.Kolicina, H_Stavke.MPC, H_Stavke.Ambalaza from (Select Artikli.ID as ArtikliID, PoreziPDV.ID as PDVID, PoreziPDV.Stopa as PDVStopa,  MTPP.ppid as PPID, MTPP.Stopa as PPStopa from Artikli inner join PoreziPDV on porezipdv.ID = artikli.Porez inner join mtpp on mtpp.ppid = artikli.pp where MT=" & nudMT.Value & ")x inner join H_Stavke on H_Stavke.IDArtikla=x.ArtikliID)y inner join H_Glava on H_Glava.ID = y.ID where H_Glava.ID = " & IDRacuna, False, Nothing)
            End If

            If Not Hotel Then
                ' Existing tax rows are removed first so the inserts below replace them instead of
                ' adding duplicates.
                str = "DELETE FROM RacuniPorezi where ID=" & IDRacuna
                myCommand.CommandText = str
                myCommand.ExecuteNonQuery()
            Else
                str = "DELETE FROM H_Porezi where ID=" & IDRacuna
                myCommand.CommandText = str
                myCommand.ExecuteNonQuery()
            End If

            If Not Hotel Then
                For y = 0 To myDT.Rows.Count - 1
                    ' Base = quantity × price, less the line discount, less the header discount on
                    ' what remains, divided by 1 + both tax rates. Example: 2 × 10 = 20; PopustS
                    ' 10 gives 18; PopustG 5 gives 17.1; PDVStopa 25 and PPStopa 3 give 17.1 /
                    ' 1.28 = 13.359375, so the VAT is 3.33984375.
                    _Osnovica = CDec((((myDT.Rows(y)("Kolicina") * myDT.Rows(y)("MPC")) - ((myDT.Rows(y)("Kolicina") * myDT.Rows(y)("MPC")) * myDT.Rows(y)("PopustS") / 100)) - (((myDT.Rows(y)("Kolicina") * myDT.Rows(y)("MPC")) - ((myDT.Rows(y)("Kolicina") * myDT.Rows(y)("MPC")) * myDT.Rows(y)("PopustS") / 100)) * myDT.Rows(y)("PopustG") / 100)) / (1 + ((myDT.Rows(y)("PPStopa") + myDT.Rows(y)("PDVStopa")) / 100)))

                    ' VrstaPoreza 0 marks the VAT row; its amount is base × rate / 100.
                    str = " INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) Values (" & IDRacuna & "," & myDT.Rows(y)("BrStavke") & "," & "0" & "," & myDT.Rows(y)("PDVID") & "," & Replace(_Osnovica, ",", ".") & "," & Replace(myDT.Rows(y)("PDVStopa"), ",", ".") & "," & Replace(_Osnovica * myDT.Rows(y)("PDVStopa") / 100, ",", ".") & ")"
                    myCommand.CommandText = str
                    myCommand.ExecuteNonQuery()

                    ' A PPID of 0 means no second tax, so only the VAT row is written; otherwise a
                    ' VrstaPoreza 1 row uses the same base.
                    If myDT.Rows(y)("PPID") <> 0 Then
                        str = " INSERT INTO RacuniPorezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) Values (" & IDRacuna & "," & myDT.Rows(y)("BrStavke") & "," & "1" & "," & myDT.Rows(y)("PPID") & "," & Replace(_Osnovica, ",", ".") & "," & Replace(myDT.Rows(y)("PPStopa"), ",", ".") & "," & Replace(_Osnovica * myDT.Rows(y)("PPStopa") / 100, ",", ".") & ")"
                        myCommand.CommandText = str
                        myCommand.ExecuteNonQuery()
                    End If


                Next

            Else
                For x = 0 To myDT.Rows.Count - 1
                    ' Same base formula as the non-hotel branch.
                    _Osnovica = CDec((((myDT.Rows(x)("Kolicina") * myDT.Rows(x)("MPC")) - ((myDT.Rows(x)("Kolicina") * myDT.Rows(x)("MPC")) * myDT.Rows(x)("PopustS") / 100)) - (((myDT.Rows(x)("Kolicina") * myDT.Rows(x)("MPC")) - ((myDT.Rows(x)("Kolicina") * myDT.Rows(x)("MPC")) * myDT.Rows(x)("PopustS") / 100)) * myDT.Rows(x)("PopustG") / 100)) / (1 + ((myDT.Rows(x)("PPStopa") + myDT.Rows(x)("PDVStopa")) / 100)))

                    str = " INSERT INTO H_Porezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) Values (" & IDRacuna & "," & myDT.Rows(x)("BrStavke") & "," & "0" & "," & myDT.Rows(x)("PDVID") & "," & Replace(_Osnovica, ",", ".") & "," & Replace(myDT.Rows(x)("PDVStopa"), ",", ".") & "," & Replace(_Osnovica * myDT.Rows(x)("PDVStopa") / 100, ",", ".") & ")"
                    myCommand.CommandText = str
                    myCommand.ExecuteNonQuery()

                    If myDT.Rows(x)("PPID") <> 0 Then
                        str = " INSERT INTO H_Porezi (ID,BrStavke,VrstaPoreza,PorezID,Osnovica,Stopa,IznosPoreza) Values (" & IDRacuna & "," & myDT.Rows(x)("BrStavke") & "," & "1" & "," & myDT.Rows(x)("PPID") & "," & Replace(_Osnovica, ",", ".") & "," & Replace(myDT.Rows(x)("PPStopa"), ",", ".") & "," & Replace(_Osnovica * myDT.Rows(x)("PPStopa") / 100, ",", ".") & ")"
                        myCommand.CommandText = str
                        myCommand.ExecuteNonQuery()
                    End If


                Next

            End If


            str = "UPDATE LoyalityBodovi SET UkupnoBodova=UkupnoBodova-" & lblBodovi.Text & " where Kartica=@Kartica and MT=" & nudMT.Value
            myCommand.CommandText = str
            ' A Nothing card is sent as an empty string. The parameter is added once and stays on
            ' the command, so the insert that follows reuses @Kartica; adding it again would
            ' duplicate the name.
            myCommand.Parameters.AddWithValue("@Kartica", If(Kartica, ""))
            myCommand.ExecuteNonQuery()

            'umanji bodove i to spremi u LoyalityIskoristeniBodovi

            str = " INSERT INTO LoyalityIskoristeniBodovi (Kartica,MT,DatumKoristenjaBodova,IskoristenoBodova,OperaterKoristenja) " &
                 "Values (" & "@Kartica" & "," & nudMT.Value & "," & "'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'" & "," & Convert.ToInt32(lblBodovi.Text) & "," & nudIDOperatera.Value & ")"
            ' The log row stores the points as a whole number; lblBodovi text that is not an
            ' integer makes the Convert.ToInt32 above throw, ending in the Catch before this row
            ' is written.
            myCommand.CommandText = str
            myCommand.ExecuteNonQuery()
            ' Commits only a transaction this method began; a transaction passed in by the caller
            ' is left open.
            If mVlastita Then mTransaction.Commit() : mTransaction = Nothing

        Catch ex As Exception
            ' The busy panel is closed if open and the error is shown. The statements already run
            ' are rolled back, so the receipt keeps its header and tax lines as they were.
            If mVlastita AndAlso Not IsNothing(mTransaction) Then mTransaction.Rollback() : mTransaction = Nothing
            ' When the transaction came from the caller nothing is rolled back here, so the
            ' statements already run stay pending in it.
            If Application.OpenForms.OfType(Of pnl_radim)().Any Then poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_SPREMANJU_POPUSTA_K, My.Resources.LOYALITY_BODOVI, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' The customer's Adresar.Rabat percentage is applied to each grid line whose article allows
    ''' discounts, updating both Narudzbe and the displayed Cijena1 total.
    ''' </summary>
    Public Sub DodajPopustZaVirman(ByVal mKupac As Long)
        Try
            Dim QWERY As String = ""
            Dim myCommand As SqlClient.SqlCommand = New SqlCommand(QWERY, myConnection, mTransaction)
            Dim myDT As DataTable = Nothing
            Dim myDTCijena As DataTable = Nothing
            Dim mPopust As Decimal = 0

            myDT = SelectResult("Select Rabat from Adresar where ID = " & mKupac, False, Nothing)
            If myDT.Rows.Count > 0 Then mPopust = myDT.Rows(0)("Rabat")
            ' A missing customer or a zero rebate leaves every line untouched; this exit is inside
            ' the Try, so Iznos is not called either.
            If mPopust = 0 Then Exit Sub

            For x = 0 To dgvZaNaplatu.RowCount - 1

                myDT = SelectResult("Select DozvoljenPopust from Artikli_Dodatno where IDArtikla=" & dgvZaNaplatu.Rows(x).Cells("IDArtikla1").Value, False, Nothing)
                ' Articles with no Artikli_Dodatno row, or with DozvoljenPopust false, keep their
                ' price.
                If myDT.Rows.Count > 0 Then
                    If myDT.Rows(0)("DozvoljenPopust") = True Then


                        ' Popust is overwritten with the rebate, replacing any discount the order
                        ' line already had.
                        QWERY = "UPDATE Narudzbe SET Popust = " & Replace(mPopust, ",", ".") & " where ID = " & dgvZaNaplatu.Rows(x).Cells("ID1").Value
                        myCommand.CommandText = QWERY
                        myCommand.ExecuteNonQuery()

                        ' Cijena is read again and the grid cell becomes quantity × unit price
                        ' less the rebate, e.g. 3 × 4.00 at 10% gives 12 − 1.2 = 10.8; the cell
                        ' holds the line total, not the unit price.
                        myDTCijena = SelectResult("Select Cijena, Popust from Narudzbe where ID = " & dgvZaNaplatu.Rows(x).Cells("ID1").Value, False, Nothing)

                        'Cijena - Popust
                        dgvZaNaplatu.Rows(x).Cells("Cijena1").Value = (dgvZaNaplatu.Rows(x).Cells("Kolicina1").Value * myDTCijena.Rows(0)("Cijena")) - ((dgvZaNaplatu.Rows(x).Cells("Kolicina1").Value * myDTCijena.Rows(0)("Cijena")) * mPopust / 100)

                    End If
                End If

            Next

            ' SkiniPorez runs only after every line has been repriced, and only when
            ' btnOslobođenoPoreza.Tag is not "0".
            If btnOslobođenoPoreza.Tag <> "0" Then SkiniPorez()

        Catch ex As Exception
            If Application.OpenForms.OfType(Of pnl_radim)().Any Then poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_AŽURIRANJU_NARUDŽBE & vbNewLine & vbNewLine & ex.Message, My.Resources.VIRMAN, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ' Exiting here skips Iznos; Narudzbe rows updated before the failure are not undone by
            ' this method.
            Exit Sub
        End Try
        ' Reached only after a run with a nonzero rebate and no error.
        Iznos()
    End Sub
End Class
