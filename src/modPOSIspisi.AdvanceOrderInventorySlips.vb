' Builds and prints three receipt-printer documents: an advance-payment slip for the orders on the
' current table, an order document with its items, and an inventory count list. Each print routine
' assembles the whole slip as one string. The string starts with an optional drawer-open code and
' the company header, then body lines sized to myPrinter.ZnakovaUredu columns, two centred
' signature lines and the KrajIspisa footer. POSIspis is called with True where its returned text
' is appended, and the finished string then goes to one final POSIspis call with False. Data comes
' from SelectResult queries that concatenate the MT and BrKase settings and the given IDs into
' SQL. An exception inside a routine's Try shows a message, and the final POSIspis call is
' skipped.
Imports System.Data.SqlClient

Partial Module modPOSIspisi

    Public Sub IspisAkontacije(ByVal Kupac As Long, ByVal mUkupnoAkontacija As Decimal)
        ' With no rows in the register grid, the routine returns before any query, so an empty
        ' table prints nothing.
        If frmKasaUgo_1024.dgvKasaUgo.RowCount = 0 Then Exit Sub

        Dim zapis As String = ""
        Dim TackaNesto As Boolean = False
        Dim trazeni_String As String = ""
        Dim cmd As New SqlCommand("", myConnection, mTransaction)
        cmd.CommandTimeout = 0
        Dim Rac As DataTable = Nothing
        ' Rows(0) of this result is read below, outside the Try, so the customer ID must match a
        ' row in AdresarEvidencijski.
        Rac = SelectResult("Select Naziv,Adresa,PTT,Grad,MB,PB from AdresarEvidencijski where ID = " & Kupac, False, Nothing)

        ' The drawer-open escape code goes first only when OtvaranjeLadiceNakonIspisa is "1",
        ' which is also the default when the setting is missing. The Else branch leaves zapis
        ' unchanged.
        If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then zapis &= ESC2String(myPrinter.ESCLadica) Else zapis = zapis


        zapis &= POSIspis(ZaglavljeFirme(-1, False, False, False, False), True, "")

        ' The register number is padded to 5 characters. The date shown is the moment of printing,
        ' not a stored document date.
        zapis &= My.Resources.Kasa & GetSetting(myEXEname, "Param", "BrKase", "0").ToString.PadRight(5) & vbLf & My.Resources.Datum & Format(Date.Now, "dd.MM.yyyy HH:mm:ss") & vbLf
        ' Separator lines are exactly one printer line wide, so they adapt to whatever column
        ' count myPrinter reports.
        For i As Integer = 1 To myPrinter.ZnakovaUredu
            zapis = zapis & "="
        Next i
        zapis = zapis & vbLf & vbLf

        zapis = zapis & My.Resources._A_K_O_N_T_A_C_I_J_A & vbLf & vbLf

        zapis = zapis & My.Resources.Kupac & vbLf
        ' Each customer field is cut to one printer line with Mid, so long names or addresses are
        ' truncated rather than wrapped.
        zapis = zapis & Mid(Rac.Rows(0)("Naziv"), 1, myPrinter.ZnakovaUredu).ToString & vbLf
        zapis = zapis & Mid(Rac.Rows(0)("Adresa"), 1, myPrinter.ZnakovaUredu).ToString & vbLf
        zapis = zapis & Mid(Rac.Rows(0)("PTT") & " " & Rac.Rows(0)("Grad"), 1, myPrinter.ZnakovaUredu).ToString & vbLf
        zapis = zapis & Mid(Rac.Rows(0)("PB"), 1, myPrinter.ZnakovaUredu).ToString & vbLf
        zapis = zapis & Mid(Rac.Rows(0)("MB"), 1, myPrinter.ZnakovaUredu).ToString & vbLf

        For i As Integer = 1 To myPrinter.ZnakovaUredu
            zapis = zapis & "="
        Next i
        zapis = zapis & vbLf

        Try

            ' Orders are filtered by this MT, this register and the table number taken from
            ' lblStol, then grouped by article and price. One article sold at two prices therefore
            ' prints as two lines. Iznos applies each row's percentage discount: 2 × 10.00 at
            ' popust 15 gives 17.00.
            Dim DT As DataTable = SelectResult("select IDArtikla, Naziv, sum(Kolicina) as Kolicina, Cijena, SUM(kolicina*cijena*(1-popust/100)) as Iznos from narudzbe where MT =" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & frmKasaUgo_1024.lblStol.Text & " group by IDArtikla, Naziv, Cijena", False, Nothing)
            Dim ZapisNaziv As String = ""
            Dim ZapisNazivStrana As String = ""
            Dim ZapisKategorijaPoreza As String = ""
            For i As Integer = 0 To DT.Rows.Count - 1
                ZapisNaziv = Mid(DT.Rows(i)("Naziv"), 1, myPrinter.ZnakovaUredu).ToString
                zapis = zapis & ZapisNaziv & vbLf


                ' The foreign name prints only when three conditions hold: the setting is "1", the
                ' article has a non-empty StraniNaziv, and the printer defines no ESCslip code.
                If GetSetting(myEXEname, "Param", "NaRacunuIspisujStraniNazivArtikla", "0") = "1" Then
                    Dim dtStrani As DataTable = SelectResult("Select StraniNaziv from Artikli where ID=" & DT.Rows(i)("IDArtikla"), False, Nothing)
                    ' Len is used as a Boolean here, so any non-zero length counts as True.
                    If Len(dtStrani.Rows(0)("StraniNaziv")) Then
                        ZapisNazivStrana = Mid(dtStrani.Rows(0)("StraniNaziv"), 1, myPrinter.ZnakovaUredu).ToString
                        If IsNothing(myPrinter.ESCslip) Then
                            zapis = zapis & ZapisNazivStrana & vbLf
                        End If
                    End If
                End If


                ' The tax code is two characters: the VAT category followed by the PP category.
                ' Each becomes "?" when the article has no linked row, so a VAT "E" with no PP
                ' prints as "E?".
                Dim TMP As DataTable = SelectResult("select kategorija from porezipdv inner join artikli on porezipdv.id=artikli.porez where artikli.id=" & DT.Rows(i)("IDArtikla"), False, Nothing)
                If TMP.Rows.Count Then
                    ZapisKategorijaPoreza = TMP.Rows(0)("Kategorija")
                Else
                    ZapisKategorijaPoreza = "?"
                End If

                TMP = SelectResult("select kategorija from porezipp inner join artikli on porezipp.id=artikli.pp where artikli.id=" & DT.Rows(i)("IDArtikla"), False, Nothing)
                If TMP.Rows.Count Then
                    ZapisKategorijaPoreza = ZapisKategorijaPoreza & TMP.Rows(0)("Kategorija")
                Else
                    ZapisKategorijaPoreza = ZapisKategorijaPoreza & "?"
                End If
                TMP = Nothing

                ' The layout is quantity (10) + " x " (3) + price (8) + three spaces (3) + tax
                ' code (2) = 26 columns. The amount is padded to fill the rest, so on a 40-column
                ' printer it gets 14 characters.
                zapis = zapis & Format(DT.Rows(i)("Kolicina"), "#,##0.000").ToString.PadLeft(10) &
                    " x " & Format(DT.Rows(i)("Cijena"), "#,##0.00").ToString.PadLeft(8) & "   " &
                    ZapisKategorijaPoreza.ToString.PadRight(2) &
                Format(DT.Rows(i)("Iznos"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 26) & vbLf


            Next

            For i As Integer = 1 To myPrinter.ZnakovaUredu
                zapis = zapis & "-"
            Next i
            zapis = zapis & vbLf

            ' The same filter without grouping yields a single row, whose totals equal the sum of
            ' the lines printed above.
            DT = SelectResult("select SUM(Kolicina) as Kolicina, SUM(kolicina*cijena*(1-popust/100)) as Iznos from narudzbe where MT =" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & frmKasaUgo_1024.lblStol.Text, False, Nothing)
            ' Field widths come from half the line width. On 40 columns the quantity gets 40/2−9 =
            ' 11 characters and the total gets 40/2−7−Len(Moneta).
            zapis = zapis & ESC2String(myPrinter.ESCBold) & My.Resources.Količina3 & Format(DT.Rows(0)("Kolicina"), "#,##0.000").ToString.PadLeft(myPrinter.ZnakovaUredu / 2 - 9) & ESC2String(myPrinter.ESCUnBold)
            zapis = zapis & ESC2String(myPrinter.ESCBold) & My.Resources.UKUPNO4 & Moneta & Format(DT.Rows(0)("Iznos"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu / 2 - 7 - Len(Moneta)) & ESC2String(myPrinter.ESCUnBold)

            For i As Integer = 1 To myPrinter.ZnakovaUredu
                zapis = zapis & "-"
            Next i
            zapis = zapis & vbLf

            ' The advance amount is the caller's parameter, not a database value. "Akontacija " is
            ' 11 characters, so the amount pads to fill the remaining ZnakovaUredu − 11.
            zapis = zapis & ESC2String(myPrinter.ESCBold) & "Akontacija " & Format(mUkupnoAkontacija, "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 11) & ESC2String(myPrinter.ESCUnBold) & vbLf

            For i As Integer = 1 To myPrinter.ZnakovaUredu
                zapis = zapis & "="
            Next i
            zapis = zapis & vbLf
            zapis = zapis & vbLf
            zapis = zapis & vbLf
            zapis = zapis & vbLf

            ' The blank underscore lines give room for handwritten signatures of the issuer and
            ' the receiver.
            zapis = zapis & POS_Sredina("________________________", False, myPrinter.ZnakovaUredu, False, False)
            zapis = zapis & POS_Sredina(My.Resources.Izradio, False, myPrinter.ZnakovaUredu, False, False)
            zapis = zapis & vbLf
            zapis = zapis & vbLf
            zapis = zapis & vbLf
            zapis = zapis & vbLf

            zapis = zapis & POS_Sredina("__________________________", False, myPrinter.ZnakovaUredu, False, False)
            zapis = zapis & POS_Sredina(My.Resources.Zaprimio, False, myPrinter.ZnakovaUredu, False, False)


            ' The footer is appended as text, and only then is the whole slip sent in a single
            ' call. A failure earlier in the Try therefore prints nothing.
            zapis = zapis & POSIspis(KrajIspisa(), True, "")
            POSIspis(zapis, False, "")

        Catch ex As Exception
            ' The exception text is added to the localized error message, so the cause is visible
            ' to the operator.
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_AKONTACIJE & vbCrLf & ex.Message, My.Resources.ISPIS_AKONTACIJE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)

        End Try


    End Sub

    ''' <summary>
    ''' Prints the order document stored in NarucivanjeG with the given ID, followed by its item
    ''' lines from IspisStavkeNarucivanja.
    ''' </summary>
    Public Sub IspisNarucivanja(ByVal IDDok As Long)
        Dim DT As DataTable
        Dim zapis As String = ""
        Dim trazeni_String As String = ""
        Dim Zakljuceno As Boolean = False
        If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then zapis &= ESC2String(myPrinter.ESCLadica) Else zapis = zapis


        zapis &= POSIspis(ZaglavljeFirme(-1, False, False, False, False), True, "")

        Try
            ' An unknown document ID exits silently. The header text already built is discarded
            ' unprinted.
            DT = SelectResult("Select * from NarucivanjeG where ID=" & IDDok, False, Nothing)
            If DT.Rows.Count = 0 Then
                DT = Nothing
                Exit Sub
            End If
            ' Zakljuceno only chooses which status banner is printed, closed or not closed.
            Zakljuceno = DT.Rows(0)("Zakljuceno")

            ' The number shown is InfokomBroj when it is non-empty, otherwise Broj. The left part
            ' pads to ZnakovaUredu − 17 and the date right-aligns in 17 columns, so both fit on
            ' one line.
            zapis = zapis &
                    (My.Resources.Kasa & GetSetting(myEXEname, "Param", "BrKase", "0").ToString.PadRight(5) &
                    My.Resources.Br & IIf(DT.Rows(0)("InfokomBroj") = "", DT.Rows(0)("Broj"), DT.Rows(0)("InfokomBroj")).ToString.PadLeft(6)).ToString.PadRight(myPrinter.ZnakovaUredu - 17) &
                    (My.Resources.Datum & Format(DT.Rows(0)("Datum"), "dd.MM.yyyy")).ToString.PadLeft(17) & vbLf


            For i As Integer = 1 To myPrinter.ZnakovaUredu
                zapis = zapis & "="
            Next i
            zapis = zapis & vbLf & vbLf

            zapis = zapis & My.Resources._N_A_R_U_D_Ž_B_A & vbLf
            zapis = zapis & IIf(Zakljuceno = True, My.Resources._DOKUMENT_JE_ZAKLJUČEN, My.Resources._DOKUMENT_JE_NEZAKLJUČEN) & vbLf & vbLf

            zapis = zapis & My.Resources.NAZIV_ARTIKLA_UKUPNO_KOLIČINA & vbLf

            For i As Integer = 1 To myPrinter.ZnakovaUredu
                zapis = zapis & "="
            Next i
            zapis = zapis & vbLf

            ' IspisStavkeNarucivanja returns "" on any error after showing a message. The order
            ' then prints without lines.
            zapis = zapis & IspisStavkeNarucivanja(IDDok)

            ' When the Barcode setting is "1", a barcode built from the document ID is appended
            ' after the items.
            If GetSetting(myEXEname, "Param", "Barcode", "0") = "1" Then zapis = zapis & BarcodeMaliRacun(IDDok)

            zapis = zapis & vbLf
            zapis = zapis & vbLf
            zapis = zapis & vbLf

            zapis = zapis & POS_Sredina("________________________", False, myPrinter.ZnakovaUredu, False, False)
            zapis = zapis & POS_Sredina(My.Resources.Izradio, False, myPrinter.ZnakovaUredu, False, False)
            zapis = zapis & vbLf
            zapis = zapis & vbLf
            zapis = zapis & vbLf
            zapis = zapis & vbLf

            zapis = zapis & POS_Sredina("__________________________", False, myPrinter.ZnakovaUredu, False, False)
            zapis = zapis & POS_Sredina(My.Resources.Kontrolirao, False, myPrinter.ZnakovaUredu, False, False)


            zapis = zapis & POSIspis(KrajIspisa(), True, "")
            POSIspis(zapis, False, "")

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_NARUDŽBE0 & vbCrLf & ex.Message, My.Resources.ISPIS_NARUDŽBE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try


    End Sub

    ''' <summary>
    ''' Builds two lines per order item plus a dash separator. Any error is shown in a message
    ''' and yields an empty string.
    ''' </summary>
    Public Function IspisStavkeNarucivanja(ByVal IDDok As Long) As String
        Dim Str As String = ""
        Try
            ' Items print in BrStavke order. The LEFT JOIN keeps articles that have no extra unit,
            ' and ISNULL shows "-" for their unit name.
            Dim DTStavke As DataTable = SelectResult("SELECT Artikli.NazivKasa, Artikli.Naziv, NarucivanjeS.Kolicina, ISNULL(JMJ.NazivJMJ,'-') AS NazivJMJ, Artikli.KoefJMJDodatno FROM NarucivanjeS inner join Artikli on NarucivanjeS.IDArtikla=Artikli.ID LEFT JOIN JMJ on Artikli.JMJDodatno = JMJ.IDJMJ WHERE NarucivanjeS.IDGlave = " & IDDok & " Order BY NarucivanjeS.BrStavke", False, Nothing)
            Dim NazivArtikla As String = ""

            For i As Integer = 0 To DTStavke.Rows.Count - 1
                ' The cash-register name NazivKasa is preferred, and the full Naziv is the
                ' fallback only when NazivKasa is empty.
                If Len(DTStavke.Rows(i)("NazivKasa")) = 0 Then
                    NazivArtikla = DTStavke.Rows(i)("Naziv")
                Else
                    NazivArtikla = DTStavke.Rows(i)("NazivKasa")
                End If

                ' The name gets a fixed 31 columns, then a space, then a 10-wide quantity: 42
                ' characters regardless of the printer's line width.
                Str = Str & Mid(NazivArtikla, 1, 31).ToString.PadRight(31, " ") & " " & Format(DTStavke.Rows(i)("Kolicina"), "#,##0.000").ToString.PadLeft(10) & vbLf
                ' The second line shows the extra unit's name, cut to 8 characters, and its
                ' conversion coefficient with six decimals, in parentheses.
                Str = Str & "(" & Mid(DTStavke.Rows(i)("NazivJMJ"), 1, 8).ToString.PadRight(8, " ") & " " & Format(DTStavke.Rows(i)("KoefJMJDodatno"), "#,##0.000000").ToString.PadLeft(9) & ")" & vbLf
                For j As Integer = 1 To myPrinter.ZnakovaUredu
                    Str = Str & "-"
                Next
                Str = Str & vbLf

            Next i

            DTStavke = Nothing
            Return Str

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_NARUDŽBE0 & vbCrLf & ex.Message, My.Resources.ISPIS_NARUDŽBE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' mTRG selects which inventory rows print. mZakljuceno only chooses the status banner.
    ''' </summary>
    Public Sub IspisInventure(ByVal mTRG As Integer, ByVal mZakljuceno As Boolean)
        Dim DT As DataTable
        Dim zapis As String = ""
        Dim trazeni_String As String = ""

        Dim DTartikli As DataTable = Nothing
        Dim NazivArtikla As String = ""
        If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then zapis &= ESC2String(myPrinter.ESCLadica) Else zapis = zapis

        zapis &= POSIspis(ZaglavljeFirme(-1, False, False, False, False), True, "")

        Try

            ' Only rows for this MT and register with InfokomStatus = 0 and the given Trg are
            ' listed. If none match, the routine exits without printing.
            DT = SelectResult("Select * from TMP_InventuraSKase where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " And Kasa = " & GetSetting(myEXEname, "Param", "BrKase", "0") & " and InfokomStatus = 0 and Trg = " & mTRG, False, Nothing)
            If DT.Rows.Count = 0 Then
                DT = Nothing
                Exit Sub
            End If
            ' The list number comes from the first row's BrListe. The date is today's, not a
            ' stored one.
            zapis = zapis & (My.Resources.Kasa & GetSetting(myEXEname, "Param", "BrKase", "0").ToString.PadRight(5) &
                    My.Resources.Br & DT.Rows(0)("BrListe").ToString.PadLeft(6)).ToString.PadRight(myPrinter.ZnakovaUredu - 17) &
                    (My.Resources.Datum & Format(Date.Now, "dd.MM.yyyy")).ToString.PadLeft(17) & vbLf

            For i As Integer = 1 To myPrinter.ZnakovaUredu
                zapis = zapis & "="
            Next i
            zapis = zapis & vbLf & vbLf

            zapis = zapis & My.Resources._I_N_V_E_N_T_U_R_A & vbLf
            zapis = zapis & IIf(mZakljuceno = True, My.Resources._DOKUMENT_JE_ZAKLJUČEN, My.Resources._DOKUMENT_JE_NEZAKLJUČEN) & vbLf & vbLf
            zapis = zapis & My.Resources.NAZIV_ARTIKLA_KOLIČINA0 & vbLf

            For i As Integer = 1 To myPrinter.ZnakovaUredu
                zapis = zapis & "="
            Next i
            zapis = zapis & vbLf

            For i As Integer = 0 To DT.Rows.Count - 1

                ' Each inventory row triggers a separate article lookup. Rows(0) is read, so every
                ' IDArtikla must exist in Artikli.
                DTartikli = SelectResult("SELECT Artikli.NazivKasa, Artikli.Naziv, ISNULL(JMJ.NazivJMJ,'-') AS NazivJMJ, Artikli.KoefJMJDodatno FROM Artikli LEFT JOIN JMJ on Artikli.JMJDodatno = JMJ.IDJMJ WHERE Artikli.ID = " & DT.Rows(i)("IDArtikla"), False, Nothing)
                If Len(DTartikli.Rows(0)("NazivKasa")) > 0 Then
                    NazivArtikla = DTartikli.Rows(0)("NazivKasa")
                Else
                    NazivArtikla = DTartikli.Rows(0)("Naziv")
                End If

                ' Name (27) + space (1) + quantity (14) makes a 42-character line.
                zapis = zapis & Mid(NazivArtikla, 1, 27).ToString.PadRight(27, " ") & " " & Format(DT.Rows(i)("Kolicina"), "#,##0.000").ToString.PadLeft(14) & vbLf
                ' Shows the quantity converted by the extra-unit coefficient, so 12 counted with
                ' coefficient 6 prints 2.000. An article with no coefficient (NULL or 0) gets no
                ' such line.
                If Not IsDBNull(DTartikli.Rows(0)("KoefJMJDodatno")) AndAlso DTartikli.Rows(0)("KoefJMJDodatno") <> 0 Then
                    ' This line has the same 42-character width: "( " (2) + unit (11) + space (1)
                    ' + coefficient (10) + " )  " (4) + converted quantity (14).
                    zapis = zapis & "( " & Mid(DTartikli.Rows(0)("NazivJMJ"), 1, 11).ToString.PadRight(11, " ") & " " & Format(DTartikli.Rows(0)("KoefJMJDodatno"), "#,##0.000000").ToString.PadLeft(10) & " )  " & Format(DT.Rows(i)("Kolicina") / DTartikli.Rows(0)("KoefJMJDodatno"), "#,##0.000").ToString.PadLeft(14) & vbLf
                End If
                For j As Integer = 1 To myPrinter.ZnakovaUredu
                    zapis = zapis & "-"
                Next
                zapis = zapis & vbLf

            Next i

            zapis = zapis & vbLf
            zapis = zapis & vbLf
            zapis = zapis & vbLf

            zapis = zapis & POS_Sredina("________________________", False, myPrinter.ZnakovaUredu, False, False)
            zapis = zapis & POS_Sredina(My.Resources.Izradio, False, myPrinter.ZnakovaUredu, False, False)
            zapis = zapis & vbLf
            zapis = zapis & vbLf
            zapis = zapis & vbLf
            zapis = zapis & vbLf

            zapis = zapis & POS_Sredina("__________________________", False, myPrinter.ZnakovaUredu, False, False)
            zapis = zapis & POS_Sredina(My.Resources.Kontrolirao, False, myPrinter.ZnakovaUredu, False, False)

            ' The footer is appended before the single send, matching the other slips.
            zapis = zapis & POSIspis(KrajIspisa(), True, "")
            POSIspis(zapis, False, "")


        Catch ex As Exception
            ' The error message names the inventory print. Nothing was sent to the printer,
            ' because sending is the last step in the Try.
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_INVENTURE0 & vbCrLf & ex.Message, My.Resources.ISPIS_INVENTURE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try


    End Sub

End Module
