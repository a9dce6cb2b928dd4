' Prints the closing block of a hotel bill receipt through the shared printer object p, after the
' item lines have been printed elsewhere. The bill is identified by its ID, and every figure comes
' from queries on the header, items, payments and tax tables of that bill. The sequence is fixed:
' discount and surcharge lines, the bold total, an optional total in a second currency, the
' payment lines, a note for issuers outside the VAT system, the tax recap by rate, and the
' packaging deposit. Font size and boldness on p are switched per section and reset to 10 regular
' after each one.
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Data.SqlClient

Imports SmartFiskalizacija


Imports Tring.Fiscal.Driver

Imports System.ServiceModel
Imports QRCoder

Partial Module modPOSIspisi

    ''' <summary>
    ''' Writes straight onto p and relies on POSDesno to right-align amounts and on POSCrtaWIN to
    ''' draw separator lines. BezPoreza changes only the label on non-type-1 tax rows and adds the
    ''' exemption note.
    ''' </summary>
    Private Sub IspisKrajaRacunaHotelWIN(ByVal IDRačuna As Long, Optional ByVal Virman As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, Optional ByVal BezPoreza As Boolean = False, Optional ByVal mKupac As Long = 0)

        Dim DTUkKol As DataTable = Nothing
        Dim DTIznos As DataTable = Nothing

        Dim Kol As Decimal = 0

        Dim DTRekap As DataTable = Nothing
        Dim Tko As DataTable = Nothing

        Dim Ukupno As Decimal = 0
        Dim Osnovica As Decimal = 0
        Dim UkupanPorez As Decimal = 0
        Dim IznosPoreza As Decimal = 0
        Dim iVrstaPoreza As Integer = 0 ' na porezne kategorije se ne obracunava porez - prijenos porezne obveze na kupca

        Dim mNaziv As String = ""
        Dim Pop As Decimal = 0
        Dim Rab As Decimal = 0
        Dim Tecaj As Decimal = 1
        Dim DrugaValuta As String = ""
        Dim ValutaRS As DataTable = Nothing

        ' This block runs before the Try, so a bill with no header row or a failed query here is
        ' not handled by the message box below. Tecaj stays 1 when the setting is off.
        If Microsoft.VisualBasic.GetSetting(myEXEname, "Param", "KoristiDruguValutu", "0") = "1" Then
            'dohvacamo tecaj i momentalnu sifru valute
            ValutaRS = SelectResult("Select Tecaj, DrugaValuta from H_Glava where ID=" & IDRačuna)
            Tecaj = ValutaRS.Rows(0)("Tecaj")
            DrugaValuta = ValutaRS.Rows(0)("DrugaValuta")
        End If

        Try
            ' Dohvat glava stavke
            DTIznos = SelectResult("Select sum(H_Stavke.Kolicina*H_Stavke.MPC*(1-(H_Stavke.Popust/100))) as Iznos, H_Glava.Popust from H_Stavke inner join H_Glava on H_Stavke.ID = H_Glava.ID where H_Glava.ID=" & IDRačuna & " group by H_Glava.Popust")

            ' Rebuilds each item's discount from its discounted amount: Iznos 90 with Popust 10
            ' gives 90 / 0.9 = 100, and 100 * 10 / 100 = 10. The CASE stops a division by zero
            ' when an item is fully discounted (Popust 100).
            DTUkKol = SelectResult(" Select round(SUM(x.Pop),2) as Pop From (Select round((round(Iznos/case when (1-(Popust/100))=0 then 1 else (1-(Popust/100)) end ,2)*Popust/100),2) as Pop from H_Stavke where ID=" & IDRačuna & ")x")

            If Not IsDBNull(DTIznos.Rows(0)("Iznos")) Then
                ' Kol is the payable total after the bill-level discount. For example, Iznos 200
                ' with header Popust 5 gives 200 - 10 = 190. If no item rows were summed, Kol
                ' stays 0.
                Kol = DTIznos.Rows(0)("Iznos") - ((DTIznos.Rows(0)("Iznos") * DTIznos.Rows(0)("Popust")) / 100)
            End If

            ' Rab is the bill-level discount amount. A negative header Popust yields a negative
            ' Rab, which is printed further down as an increase rather than a discount.
            If DTIznos.Rows(0)("Popust") <> 0 Then
                Rab = (DTIznos.Rows(0)("Iznos") * DTIznos.Rows(0)("Popust")) / 100
            Else
                Rab = 0
            End If

            If IsDBNull(DTUkKol.Rows(0)("Pop")) Then Pop = 0 Else Pop = DTUkKol.Rows(0)("Pop")
            DTUkKol = Nothing

            ' The separator above the total is drawn with a different argument depending on
            ' whether any discount or increase lines follow it.
            If Pop <> 0 Or Rab <> 0 Then
                POSCrtaWIN(False)
            Else
                POSCrtaWIN(True)
            End If

            ' The sign chooses the label, increase for negative and discount for positive, while
            ' the amount is always printed as its absolute value.
            If Pop < 0 Then
                p.Write(My.Resources.POVEĆANJE_STAVAKA) : POSDesno(Format(Math.Abs(Pop), "#,##0.00").ToString) : POSCrtaWIN(True)
            ElseIf Pop > 0 Then
                p.Write(My.Resources.POPUST_STAVAKA0) : POSDesno(Format(Math.Abs(Pop), "#,##0.00").ToString) : POSCrtaWIN(True)
            End If
            ' A subtotal of the item amounts is printed only when both item-level and bill-level
            ' adjustments exist. It separates the two kinds of adjustment on the receipt.
            If (Pop < 0 Or Pop > 0) And (Rab < 0 Or Rab > 0) Then
                p.Write(My.Resources.MEĐUZBROJ) : POSDesno(Format(Math.Abs(DTIznos.Rows(0)("Iznos")), "#,##0.00").ToString) : POSCrtaWIN(True)
            End If


            If Rab < 0 Then
                p.Write(My.Resources.POVEĆANJE_RAČUNA) : POSDesno(Format(Math.Abs(Rab), "#,##0.00").ToString) : POSCrtaWIN(True)
            ElseIf Rab > 0 Then
                p.Write(My.Resources.POPUST_RAČUNA0) : POSDesno(Format(Math.Abs(Rab), "#,##0.00").ToString) : POSCrtaWIN(True)
            End If

            p.FontBold = True
            p.FontSize = 14
            ' The total is printed larger and bold, and the font is reset to 10 regular straight
            ' afterwards so later lines are unaffected.
            p.Write(My.Resources.UKUPNO4 & Moneta) : POSDesno(Format(Kol, "#,##0.00").ToString)
            p.FontBold = False
            p.FontSize = 10
            POSCrtaWIN(True)

            'u ispisu na kraju radula dodajemo avrijednost po ukupnom tecaju
            If Microsoft.VisualBasic.GetSetting(myEXEname, "Param", "KoristiDruguValutu", "0") = "1" Then

                If Microsoft.VisualBasic.GetSetting(myEXEname, "Param", "DrugaValutaBold", "0") = "1" Then
                    p.FontBold = True
                    p.FontSize = 14
                End If
                ' The second-currency figure is the total divided by the bill's rate. For example,
                ' Kol 75 at Tecaj 7.5 prints 10.00.
                p.Write(My.Resources.TOTAL & DrugaValuta) : POSDesno(Format(Kol / Tecaj, "#,##0.00").ToString)
                p.FontBold = False
                p.FontSize = 10
                POSCrtaWIN(True)
            End If


            ' LEFT JOIN keeps payments whose type has no matching VrstePlacanja row. Each payment
            ' becomes one line showing its name and amount.
            DTUkKol = SelectResult(" Select H_Placanja.IDPlacanja,H_Placanja.Iznos,VrstePlacanja.Naziv from H_Placanja LEFT JOIN VrstePlacanja on H_Placanja.IDPlacanja=VrstePlacanja.ID WHERE H_Placanja.ID=" & IDRačuna)

            For i = 0 To DTUkKol.Rows.Count - 1
                p.Write(DTUkKol.Rows(i)("Naziv")) : POSDesno(Format(DTUkKol.Rows(i)("Iznos"), "#,##0.00").ToString)
            Next i

            DTUkKol = Nothing

            POSCrtaWIN(False)

            ' When mSUSPDV is 0, the issuer is outside the VAT system and a notice is printed.
            ' Prije_01072013 selects between the older two-line text and the configurable EU text.
            If mSUSPDV = 0 Then

                If Prije_01072013 Then
                    p.Print(My.Resources.OBVEZNIK_NIJE_U_SUSTAVU_PDV)

                    p.Print(GetSetting(myEXEname, "Param", "PorukaNijeUSUSPDV", My.Resources.Obveznik_nije_u_sustavu_PDV_a_))
                Else
                    p.Print("")

                    ' The setting falls back to two resource strings joined by a line feed, so the
                    ' text can be longer than one printer line.
                    Dim stringOstalo As String = GetSetting(myEXEname, "Param", "PorukaNijeUSUSPDV_EU", My.Resources.Poduzetnik_nije_u_sustavu_PDV_0 & vbLf & My.Resources.čl_90_Zakona_o_PDV_u_PDV_nije_)


                    Dim clanci As Integer

                    ' Text longer than the printer's characters per line is printed in successive
                    ' Mid slices of that width. Shorter, non-empty text is printed as is, and an
                    ' empty setting prints nothing.
                    If Len(stringOstalo) > myPrinter.ZnakovaUredu Then
                        ' The quotient is rounded up. With a width of 42, 50 characters give 2
                        ' chunks and 100 or 110 characters give 3 chunks, the last clipped by
                        ' Mid, and a negative tail that is skipped.
                        clanci = Math.Ceiling(Len(stringOstalo) / myPrinter.ZnakovaUredu)
                        For ixClan = 0 To clanci - 1
                            If ixClan = 0 Then
                                p.Print(Mid(stringOstalo, 1, myPrinter.ZnakovaUredu))
                            Else
                                If ixClan = clanci - 1 Then
                                    p.Print(Mid(stringOstalo, myPrinter.ZnakovaUredu * ixClan + 1, myPrinter.ZnakovaUredu))

                                    Dim LenZadnji As Integer = 0
                                    LenZadnji = Len(stringOstalo) - (myPrinter.ZnakovaUredu * clanci)
                                    If LenZadnji > 0 Then
                                        p.Print(Right(stringOstalo, LenZadnji))
                                    End If
                                Else
                                    p.Print(Mid(stringOstalo, myPrinter.ZnakovaUredu * ixClan + 1, myPrinter.ZnakovaUredu))
                                End If
                            End If
                        Next
                    ElseIf Len(stringOstalo) > 0 Then
                        p.Print(stringOstalo)
                    End If

                End If

                p.Print()

            End If


            'rekapitulacija Poreza za kategorije u ovisnosti o stopama
            ' ---------------------------
            DTRekap = SelectResult("SELECT H_Porezi.Stopa, SUM(H_Porezi.Osnovica) AS Osn, SUM(H_Porezi.IznosPoreza) AS Porez, H_Porezi.VrstaPoreza FROM H_Porezi WHERE H_Porezi.ID =" & IDRačuna & " GROUP BY H_Porezi.VrstaPoreza, H_Porezi.Stopa ORDER BY H_Porezi.Stopa")

            If DTRekap.Rows.Count > 0 Then
                ' The bold size-8 font set here stays in effect for every recap row and is reset
                ' only after the loop.
                p.FontBold = True
                p.FontSize = 8
                p.Print(My.Resources.REKAPITULACIJA_POREZA)
            End If

            For i = 0 To DTRekap.Rows.Count - 1
                If Not BezPoreza Then
                    ' Type 1 rows are marked with "+" and the PP label. Other types are printed
                    ' only when mSUSPDV is nonzero, prefixed with the category that PDVKategorija
                    ' derives from the rate.
                    If DTRekap.Rows(i)("VrstaPoreza") = 1 Then
                        p.CurrentX = 100 : p.Write("+")
                        p.CurrentX = 300 : p.Write(My.Resources.PP)
                        ' The rate is right-aligned to x = 1200 by subtracting its measured text
                        ' width. The base is right-aligned to 2500 the same way, and the tax
                        ' amount goes to the right edge via POSDesno.
                        p.CurrentX = 1200 - p.TextWidth(Format(DTRekap.Rows(i)("Stopa"), "#,##0.00").ToString) : p.Write(Format(DTRekap.Rows(i)("Stopa"), "#,##0.00").ToString)
                        p.CurrentX = 1500 : p.Write(My.Resources.Osn)
                        p.CurrentX = 2500 - p.TextWidth(Format(DTRekap.Rows(i)("Osn"), "#,##0.00").ToString) : p.Write(Format(DTRekap.Rows(i)("Osn"), "#,##0.00").ToString)
                        p.CurrentX = 3000 : p.Write(My.Resources.Por)
                        POSDesno(Format(DTRekap.Rows(i)("Porez"), "#,##0.00").ToString)
                    Else
                        If mSUSPDV <> 0 Then
                            p.CurrentX = 100 : p.Write(PDVKategorija(DTRekap.Rows(i)("Stopa")).ToString)
                            p.CurrentX = 300 : p.Write(My.Resources.PDV0)
                            p.CurrentX = 1200 - p.TextWidth(Format(DTRekap.Rows(i)("Stopa"), "#,##0.00").ToString) : p.Write(Format(DTRekap.Rows(i)("Stopa"), "#,##0.00").ToString)
                            p.CurrentX = 1500 : p.Write(My.Resources.Osn)
                            p.CurrentX = 2500 - p.TextWidth(Format(DTRekap.Rows(i)("Osn"), "#,##0.00").ToString) : p.Write(Format(DTRekap.Rows(i)("Osn"), "#,##0.00").ToString)
                            p.CurrentX = 3000 : p.Write(My.Resources.Por)
                            POSDesno(Format(DTRekap.Rows(i)("Porez"), "#,##0.00").ToString)

                        End If
                    End If

                Else

                    ' This branch matches the one above, except that non-type-1 rows use the res
                    ' label instead of PDV0.
                    If DTRekap.Rows(i)("VrstaPoreza") = 1 Then
                        p.CurrentX = 100 : p.Write("+")
                        p.CurrentX = 300 : p.Write(My.Resources.PP)
                        p.CurrentX = 1200 - p.TextWidth(Format(DTRekap.Rows(i)("Stopa"), "#,##0.00").ToString) : p.Write(Format(DTRekap.Rows(i)("Stopa"), "#,##0.00").ToString)
                        p.CurrentX = 1500 : p.Write(My.Resources.Osn)
                        p.CurrentX = 2500 - p.TextWidth(Format(DTRekap.Rows(i)("Osn"), "#,##0.00").ToString) : p.Write(Format(DTRekap.Rows(i)("Osn"), "#,##0.00").ToString)
                        p.CurrentX = 3000 : p.Write(My.Resources.Por)
                        POSDesno(Format(DTRekap.Rows(i)("Porez"), "#,##0.00").ToString)
                    Else
                        If mSUSPDV <> 0 Then
                            p.CurrentX = 100 : p.Write(PDVKategorija(DTRekap.Rows(i)("Stopa")).ToString)
                            p.CurrentX = 300 : p.Write(My.Resources.res)
                            p.CurrentX = 1200 - p.TextWidth(Format(DTRekap.Rows(i)("Stopa"), "#,##0.00").ToString) : p.Write(Format(DTRekap.Rows(i)("Stopa"), "#,##0.00").ToString)
                            p.CurrentX = 1500 : p.Write(My.Resources.Osn)
                            p.CurrentX = 2500 - p.TextWidth(Format(DTRekap.Rows(i)("Osn"), "#,##0.00").ToString) : p.Write(Format(DTRekap.Rows(i)("Osn"), "#,##0.00").ToString)
                            p.CurrentX = 3000 : p.Write(My.Resources.Por)
                            POSDesno(Format(DTRekap.Rows(i)("Porez"), "#,##0.00").ToString)

                        End If
                    End If

                End If

            Next

            p.FontBold = False
            p.FontSize = 10
            ' Bills marked BezPoreza end with the two-line VAT exemption statement after the
            ' recap.
            If BezPoreza Then
                p.Print()
                p.Print(My.Resources.OSLOBOĐENO_PDV_a_PO_PRAVILNIKU)
                p.Print(My.Resources.O_POREZU_NA_DODANU_VRIJEDNOST)
            End If

            'ispisujemo ambalazu na kraju
            DTRekap = SelectResult("Select sum(kolicina*Ambalaza) as Amb from H_Stavke where ID=" & IDRačuna)
            If DTRekap.Rows(0)("Amb") <> 0 Then
                p.Write(My.Resources.Povratna_naknada) : POSDesno(Format(DTRekap.Rows(0)("Amb"), "#,##0.00").ToString)
            End If
            DTRekap = Nothing

        Catch e As Exception
            ' Any exception in the Try ends printing at that point and shows its message in an
            ' error box. Whatever was already written to p stays written.
            moj_msgbox(My.Resources.GREŠKA_IspisKrajaRacuna & Chr(13) & _
                       Chr(10) & e.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
  
End Module
