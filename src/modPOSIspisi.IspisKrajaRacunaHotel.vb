' Builds the closing block of a hotel bill as plain text for a raw receipt printer, reading the
' bill's items, header discount, payments, taxes and packaging fee from the database by bill ID.
' The single function either hands off to IspisKrajaRacunaHotelWIN when a registry setting turns
' raw printing off, or appends every section to one string sized to myPrinter.ZnakovaUredu
' columns. Rows of '-' or '=' at full printer width separate the sections. Any error inside the
' Try is shown in a message box and yields an empty string.
Imports System.Drawing.Printing
Imports System.Data.OracleClient
Imports System.Data.SqlClient

Partial Module modPOSIspisi

#Region "Ispis"

    ''' <summary>
    ''' In the raw path, Virman, Zakljuceni and mKupac are not read; they only reach the Windows
    ''' variant. BezPoreza adds an exemption note after the tax table.
    ''' </summary>
    Function IspisKrajaRacunaHotel(ByVal IDRačuna As Long, Optional ByVal Virman As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, Optional ByVal BezPoreza As Boolean = False, Optional mKupac As Long = 0) As String

        ' A stored value of "0" sends the work to the Windows variant and returns an empty string,
        ' so the caller gets no raw text in that mode.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            IspisKrajaRacunaHotelWIN(IDRačuna, Virman, Zakljuceni, BezPoreza, mKupac)
            IspisKrajaRacunaHotel = ""
            Exit Function
        End If

        Dim dS As DataTable = Nothing, dS2 As DataTable = Nothing, dS3 As DataTable = Nothing
        Dim Ukupno As Decimal = Decimal.Zero
        Dim Povećanje As Decimal = Decimal.Zero
        Dim mTekst As String = ""
        Dim Popust As Decimal = Decimal.Zero
        Dim Postotak As Decimal = Decimal.Zero
        Dim mTecaj As Decimal = 1
        Dim mDrugaValuta As String = ""
        Dim dA As DataTable = Nothing
        ' The exchange rate and second-currency code come from the bill header. This read sits
        ' outside the Try, so an error here reaches the caller instead of the message box.
        If GetSetting(myEXEname, "Param", "KoristiDruguValutu", "0") = "1" Then
            dA = modPCKasa.SelectResult("Select Tecaj, DrugaValuta from H_Glava where ID=" & IDRačuna, False, Nothing)
            mTecaj = dA.Rows(0).Item("Tecaj")
            mDrugaValuta = dA.Rows(0).Item("DrugaValuta")
        End If

        Try
            ' The item total is quantity times retail price less each item's own discount.
            ' Grouping by the header discount gives one row per bill; a bill with no items gives
            ' no row, so Rows(0) throws and the Catch returns "".
            dS = modPCKasa.SelectResult("Select sum(H_Stavke.Kolicina*H_Stavke.MPC*(1-(H_Stavke.Popust/100))) as Iznos, H_Glava.Popust" &
                                        " from H_Stavke inner join H_Glava on H_Stavke.ID = H_Glava.ID" &
                                        " where H_Glava.ID=" & IDRačuna & " group by H_Glava.Popust", False, Nothing)
            ' Each item's discount is rebuilt from its discounted amount: Iznos 90 at Popust 10
            ' gives 90/0.9 = 100.00, and 10% of that is 10.00. A 100% discount divides by 1
            ' instead of 0. A negative Popust gives a negative sum, which is later printed as an
            ' increase.
            dS2 = modPCKasa.SelectResult(" Select round(SUM(x.Pop),2) as Pop" &
                                 " From (Select round((round(Iznos/case when (1-(Popust/100))=0 then 1 else (1-(Popust/100)) end ,2)*Popust/100),2) as Pop" &
                                 " from H_Stavke" &
                                 " where ID=" & IDRačuna & ")x", False, Nothing)

            ' The header discount is taken off the item total: Iznos 200 with header Popust 5
            ' gives 200 - 10 = 190. If the sum is NULL, Ukupno stays 0.
            If Not IsDBNull(dS.Rows(0).Item("Iznos")) Then Ukupno = dS.Rows(0).Item("Iznos") - (dS.Rows(0).Item("Iznos") * dS.Rows(0).Item("Popust")) / 100
            'Popust ukupni
            If dS.Rows(0).Item("Popust") <> 0 Then Postotak = (dS.Rows(0).Item("Iznos") * dS.Rows(0).Item("Popust")) / 100 Else Postotak = 0
            If IsDBNull(dS2.Rows(0).Item("Pop")) Then Povećanje = 0 Else Povećanje = dS2.Rows(0).Item("Pop")
            dS2 = Nothing

            ' A dash row is used when adjustment lines follow. Otherwise a double row goes
            ' straight before the total.
            If Povećanje <> 0 Or Postotak <> 0 Then
                For i As Integer = 1 To myPrinter.ZnakovaUredu
                    mTekst = mTekst & "-"
                Next
                mTekst = mTekst & vbLf
            Else
                For i As Integer = 1 To myPrinter.ZnakovaUredu
                    mTekst = mTekst & "="
                Next
                mTekst = mTekst & vbLf
            End If

            ' The sign picks the label. Negative means items were marked up, and it is printed as
            ' an absolute value. Positive is an item discount. Eighteen columns are left for the
            ' label and the amount is right-aligned in the rest.
            If Povećanje < 0 Then
                mTekst = mTekst & My.Resources.POVEĆANJE_STAVAKA & Format(Math.Abs(Povećanje), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 18) & vbLf
                For i As Integer = 1 To myPrinter.ZnakovaUredu
                    mTekst = mTekst & "="
                Next
                mTekst = mTekst & vbLf
            ElseIf Povećanje > 0 Then
                mTekst = mTekst & My.Resources.POPUST_STAVAKA & Format(Povećanje, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 18) & vbLf
                For i As Integer = 1 To myPrinter.ZnakovaUredu
                    mTekst = mTekst & "="
                Next
                mTekst = mTekst & vbLf
            End If

            ' The subtotal appears only when both item-level and bill-level adjustments exist. It
            ' shows Iznos, which is after item discounts and before the header discount.
            If (Povećanje < 0 Or Povećanje > 0) And (Postotak < 0 Or Postotak > 0) Then
                mTekst = mTekst & My.Resources.MEĐUZBROJ & Format(Math.Abs(dS.Rows(0).Item("Iznos")), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 10) & vbLf
                For i As Integer = 1 To myPrinter.ZnakovaUredu
                    mTekst = mTekst & "="
                Next
                mTekst = mTekst & vbLf
            End If

            ' Postotak holds a money amount, not a percent: 10 in the 200 / 5% example. The same
            ' sign rule as the item line applies, with 17 columns left for the label.
            If Postotak < 0 Then
                mTekst = mTekst & My.Resources.POVEĆANJE_RAČUNA & Format(Math.Abs(Postotak), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 17) & vbLf
                For i As Integer = 1 To myPrinter.ZnakovaUredu
                    mTekst = mTekst & "="
                Next
                mTekst = mTekst & vbLf
            ElseIf Postotak > 0 Then
                mTekst = mTekst & My.Resources.POPUST_RAČUNA & Format(Postotak, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 17) & vbLf
                For i As Integer = 1 To myPrinter.ZnakovaUredu
                    mTekst = mTekst & "="
                Next
                mTekst = mTekst & vbLf
            End If

            'UKUPNO:
            If myPrinter.ZnakovaUredu >= 40 Then
                ' On 40+ column printers the bold total pads to half the width minus 7 minus the
                ' currency label length. For 42 columns and a 3-character Moneta that is 21 - 7 -
                ' 3 = 11. CInt rounds a .5 result to even, so 41 columns gives 10.5 and then 10.
                mTekst = mTekst & ESC2String(myPrinter.ESCBold) & My.Resources.UKUPNO4 & Moneta _
                     & Format(Ukupno, "#,##0.00").ToString.PadLeft(CInt(myPrinter.ZnakovaUredu / 2 - 7 - Len(modPCKasa.Moneta))) & ESC2String(myPrinter.ESCUnBold)
            Else
                mTekst = mTekst & My.Resources.UKUPNO4 & Moneta _
                     & Format(Ukupno, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 7 - Len(modPCKasa.Moneta))
            End If

            ' The total line ends here and gets its own '=' row in both width branches.
            mTekst = mTekst & vbLf
            For i As Integer = 1 To myPrinter.ZnakovaUredu
                mTekst = mTekst & "="
            Next
            mTekst = mTekst & vbLf

            ' The total is divided by the header rate: Ukupno 190 at Tecaj 2 prints 95.00. The
            ' currency code is cut or padded to 3 characters. A zero rate makes the Decimal
            ' division throw, and the Catch handles it.
            If GetSetting(myEXEname, "Param", "KoristiDruguValutu", "0") = "1" Then
                If GetSetting(myEXEname, "Param", "DrugaValutaBold", "0") = "1" Then
                    mTekst = mTekst & ESC2String(myPrinter.ESCBold) & My.Resources.TOTAL & Mid(mDrugaValuta, 1, 3).PadLeft(3, " ") & ":" & Format(Ukupno / mTecaj, "#,##0.00").ToString.PadLeft(CInt(myPrinter.ZnakovaUredu / 2 - 10)) & ESC2String(myPrinter.ESCUnBold) & vbLf
                Else
                    mTekst = mTekst & My.Resources.TOTAL & Mid(mDrugaValuta, 1, 3).PadLeft(3, " ") & ":" & Format(Ukupno / mTecaj, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 10) & vbLf
                End If

                For i As Integer = 1 To myPrinter.ZnakovaUredu
                    mTekst = mTekst & "="
                Next
                mTekst = mTekst & vbLf
            End If

            'Isispi plačanja
            dS = SelectResult(" Select H_Placanja.IDPlacanja,H_Placanja.Iznos,VrstePlacanja.Naziv" &
                              " from H_Placanja LEFT JOIN VrstePlacanja on H_Placanja.IDPlacanja=VrstePlacanja.ID" &
                              " WHERE H_Placanja.ID=" & IDRačuna, False, Nothing)
            ' One line per payment: the name is left-aligned in width minus 10, and the amount is
            ' right-aligned in 10 columns. The LEFT JOIN keeps payments with no matching type, and
            ' their DBNull name prints as empty.
            For i As Integer = 0 To dS.Rows.Count - 1
                mTekst = mTekst & dS.Rows(i).Item("Naziv").ToString.PadRight(myPrinter.ZnakovaUredu - 10) & Format(dS.Rows(i).Item("Iznos"), "#,##0.00").ToString.PadLeft(10) & vbLf
            Next
            dS = Nothing

            ' A dash row closes the payment list before the tax notices.
            For i As Integer = 1 To myPrinter.ZnakovaUredu
                mTekst = mTekst & "-"
            Next
            mTekst = mTekst & vbLf

            ' A notice is printed only when mSUSPDV is 0. Prije_01072013 chooses between the
            ' resource notice plus the configurable PorukaNijeUSUSPDV text, and the configurable
            ' PorukaNijeUSUSPDV_EU text with its built-in default.
            If mSUSPDV = 0 Then
                If Prije_01072013 Then
                mTekst = mTekst & My.Resources.OBVEZNIK_NIJE_U_SUSTAVU_PDV & vbLf & GetSetting(myEXEname, "Param", "PorukaNijeUSUSPDV", My.Resources.Obveznik_nije_u_sustavu_PDV_a_) & vbLf & vbLf
                Else
                    mTekst = mTekst & GetSetting(myEXEname, "Param", "PorukaNijeUSUSPDV_EU", "Poduzetnik nije u sustavu PDV-a prema čl. 90. Zakona o PDV-u, PDV nije obračunat") & vbLf & vbLf
                End If
            End If

            'PORESKI OSNOVICA I IZNOS POREZA
            dS = modPCKasa.SelectResult("SELECT H_Porezi.Stopa, SUM(H_Porezi.Osnovica) AS Osn, SUM(H_Porezi.IznosPoreza) AS Porez, H_Porezi.VrstaPoreza" &
                                      " FROM H_Porezi WHERE H_Porezi.ID =" & IDRačuna &
                                      " GROUP BY H_Porezi.VrstaPoreza, H_Porezi.Stopa ORDER BY H_Porezi.Stopa", False, Nothing)
            ' The heading appears only when tax rows exist. Rows are grouped by tax type and rate
            ' and ordered by rate.
            If dS.Rows.Count > 0 Then mTekst = mTekst & My.Resources.REKAPITULACIJA_POREZA & vbCrLf

            ' VrstaPoreza 1 lines get a "+" marker and the PP label. Other types print only when
            ' mSUSPDV is nonzero, marked with PDVKategorija of the rate. Wide printers use the
            ' _Osn/_Por labels and narrow ones use _O/_P. Each line is right-aligned to the full
            ' width. The BezPoreza branches build the same text as the others.
            For i As Integer = 0 To dS.Rows.Count - 1
                If myPrinter.ZnakovaUredu >= 40 Then
                    If Not BezPoreza Then
                        If dS.Rows(i).Item("VrstaPoreza") = 1 Then
                            mTekst = mTekst & (("+").ToString.PadRight(2) & My.Resources.PP & Format(dS.Rows(i).Item("Stopa"), "#,##0.00").ToString.PadLeft(5) & My.Resources._Osn & Format(dS.Rows(i).Item("Osn"), "#,##0.00").ToString.PadLeft(9) & My.Resources._Por & Format(dS.Rows(i).Item("Porez"), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu) & vbLf
                        ElseIf mSUSPDV <> 0 Then
                            mTekst = mTekst & (PDVKategorija(dS.Rows(i).Item("Stopa")).ToString.PadRight(2) & My.Resources.PDV & Format(dS.Rows(i).Item("Stopa"), "#,##0.00").ToString.PadLeft(5) & My.Resources._Osn & Format(dS.Rows(i).Item("Osn"), "#,##0.00").ToString.PadLeft(9) & My.Resources._Por & Format(dS.Rows(i).Item("Porez"), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu) & vbLf
                        End If
                    Else
                        If dS.Rows(i).Item("VrstaPoreza") = 1 Then
                            mTekst = mTekst & (("+").ToString.PadRight(2) & My.Resources.PP & Format(dS.Rows(i).Item("Stopa"), "#,##0.00").ToString.PadLeft(5) & My.Resources._Osn & Format(dS.Rows(i).Item("Osn"), "#,##0.00").ToString.PadLeft(9) & My.Resources._Por & Format(dS.Rows(i).Item("Porez"), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu) & vbLf
                        ElseIf mSUSPDV <> 0 Then
                            mTekst = mTekst & (PDVKategorija(dS.Rows(i).Item("Stopa")).ToString.PadRight(2) & My.Resources.PDV & Format(dS.Rows(i).Item("Stopa"), "#,##0.00").ToString.PadLeft(5) & My.Resources._Osn & Format(dS.Rows(i).Item("Osn"), "#,##0.00").ToString.PadLeft(9) & My.Resources._Por & Format(dS.Rows(i).Item("Porez"), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu) & vbLf
                        End If
                    End If
                Else
                    If Not BezPoreza Then
                        If dS.Rows(i).Item("VrstaPoreza") = 1 Then
                            mTekst = mTekst & (("+").ToString.PadRight(2) & My.Resources.PP & Format(dS.Rows(i).Item("Stopa"), "#,##0.00").ToString.PadLeft(5) & My.Resources._O & Format(dS.Rows(i).Item("Osn"), "#,##0.00").ToString.PadLeft(9) & My.Resources._P & Format(dS.Rows(i).Item("Porez"), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu) & vbLf
                        ElseIf mSUSPDV <> 0 Then
                            mTekst = mTekst & (PDVKategorija(dS.Rows(i).Item("Stopa")).ToString.PadRight(2) & My.Resources.PDV & Format(dS.Rows(i).Item("Stopa"), "#,##0.00").ToString.PadLeft(5) & My.Resources._O & Format(dS.Rows(i).Item("Osn"), "#,##0.00").ToString.PadLeft(9) & My.Resources._P & Format(dS.Rows(i).Item("Porez"), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu) & vbLf
                        End If
                    Else
                        If dS.Rows(i).Item("VrstaPoreza") = 1 Then
                            mTekst = mTekst & (("+").ToString.PadRight(2) & My.Resources.PP & Format(dS.Rows(i).Item("Stopa"), "#,##0.00").ToString.PadLeft(5) & My.Resources._O & Format(dS.Rows(i).Item("Osn"), "#,##0.00").ToString.PadLeft(9) & My.Resources._P & Format(dS.Rows(i).Item("Porez"), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu) & vbLf
                        ElseIf mSUSPDV <> 0 Then
                            mTekst = mTekst & (PDVKategorija(dS.Rows(i).Item("Stopa")).ToString.PadRight(2) & My.Resources.PDV & Format(dS.Rows(i).Item("Stopa"), "#,##0.00").ToString.PadLeft(5) & My.Resources._O & Format(dS.Rows(i).Item("Osn"), "#,##0.00").ToString.PadLeft(9) & My.Resources._P & Format(dS.Rows(i).Item("Porez"), "#,##0.00").ToString.PadLeft(9)).ToString.PadLeft(myPrinter.ZnakovaUredu) & vbLf
                        End If
                    End If
                End If
            Next
            ' The exemption wording is added after the tax table, separated by a blank line.
            If BezPoreza Then
                mTekst = mTekst & vbLf
                mTekst = mTekst & My.Resources.OSLOBOĐENO_PDV_a_PO_PRAVILNIKU & vbLf
                mTekst = mTekst & My.Resources.O_POREZU_NA_DODANU_VRIJEDNOST & vbLf
            End If

            'povratna naknada
            dS = SelectResult("Select sum(kolicina*Ambalaza) as Amb from H_Stavke where ID=" & IDRačuna, False, Nothing)
            ' Returnable packaging is summed as quantity times Ambalaza and printed only when
            ' nonzero, with 17 columns left for the label.
            If dS.Rows(0).Item("Amb") <> 0 Then
                mTekst = mTekst & My.Resources.Povratna_naknada & Format(dS.Rows(0).Item("Amb"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 17) & vbLf
            End If
            dS = Nothing

            ' The accumulated text is returned for the caller to send to the printer.
            IspisKrajaRacunaHotel = mTekst

        Catch ex As Exception
            ' The exception message is appended to the error text. The empty return means the
            ' caller prints nothing for the closing block.
            modPCKasa.moj_msgbox(My.Resources.GREŠKA_IspisKrajaRacuna & vbCrLf & ex.Message, My.Resources.Greška, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
            IspisKrajaRacunaHotel = ""
        End Try
    End Function

#End Region


End Module
