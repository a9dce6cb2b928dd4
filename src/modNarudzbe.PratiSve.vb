' Prints a notice slip of an order on each of up to five printers that are set to follow all
' orders, using only the order lines meant for other printers. Settings read through GetSetting
' decide which printers take part, which printer numbers each one watches, and which header,
' number, table, customer and waiter lines appear. Order lines come from the Narudzbe table
' through SelectResult. Each slip is drawn on the shared prnNar object, which points at p1 to p5
' in turn and is closed with EndDoc before the next printer. A printer that has lines of its own
' in the order gets no slip from this routine.
Partial Module modNarudzbe

    ''' <summary>
    ''' MT, Kasa, Stol and BrojNarudzbe identify the order and are joined straight into SQL text, so
    ''' they must render as numeric literals. Printer only picks the heading text above the item
    ''' list.
    ''' </summary>
    Public Sub PratiSve(MT, Kasa, Stol, BrojNarudzbe, Printer, Tanjur)

        Dim br As Integer
        Dim DTN As DataTable
        Dim DTTanjur As DataTable = Nothing
        Dim TipPrintera, Printer1, Printer2, Printer3, Printer4, Printer5 As Integer
        Dim NazivPrintera As String = ""
        Dim KuhinjskiPrinter1 As String
        Dim KuhinjskiPrinter2 As String
        Dim KuhinjskiPrinter3 As String
        Dim KuhinjskiPrinter4 As String
        Dim KuhinjskiPrinter5 As String
        Dim prvitanjur As Integer = 0
        br = 0

        ' A blank slot type becomes -1. Any other value is converted to Integer implicitly, which
        ' throws for non-numeric text.
        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter1", "") = "" Then
            Printer1 = -1
        Else
            Printer1 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter1", "")
        End If

        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter2", "") = "" Then
            Printer2 = -1
        Else
            Printer2 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter2", "")
        End If

        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter3", "") = "" Then
            Printer3 = -1
        Else
            Printer3 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter3", "")
        End If

        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter4", "") = "" Then
            Printer4 = -1
        Else
            Printer4 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter4", "")
        End If

        If GetSetting(myEXEname, "Param", "TipNarudzbePrinter5", "") = "" Then
            Printer5 = -1
        Else
            Printer5 = GetSetting(myEXEname, "Param", "TipNarudzbePrinter5", "")
        End If

        ' The LokacijaStola values are the captions printed on each slip under the order number. A
        ' blank caption is left out.
        KuhinjskiPrinter1 = GetSetting(myEXEname, "Param", "LokacijaStola1", "")
        KuhinjskiPrinter2 = GetSetting(myEXEname, "Param", "LokacijaStola2", "")
        KuhinjskiPrinter3 = GetSetting(myEXEname, "Param", "LokacijaStola3", "")
        KuhinjskiPrinter4 = GetSetting(myEXEname, "Param", "LokacijaStola4", "")
        KuhinjskiPrinter5 = GetSetting(myEXEname, "Param", "LokacijaStola5", "")


        ' These resets act on whatever printer object prnNar held before this call. The loop below
        ' points prnNar at p1 to p5 and leaves font and position as that object already has them.
        If Not IsNothing(prnNar) Then
            prnNar.CurrentX = 0
            prnNar.FontBold = False
        End If
        ' A slot takes part only when its PratiSvePrinter setting is something other than "0". A
        ' missing setting defaults to "0", so that slot is skipped.
        For printerI As Integer = 1 To 5 Step 1
            If GetSetting(myEXEname, "Param", "PratiSvePrinter" & printerI, "0") = "0" Then
                'ide na printer
            Else
                If printerI = 1 Then
                    prnNar = p1
                    TipPrintera = Printer1
                    NazivPrintera = KuhinjskiPrinter1
                ElseIf printerI = 2 Then
                    prnNar = p2
                    TipPrintera = Printer2
                    NazivPrintera = KuhinjskiPrinter2
                ElseIf printerI = 3 Then
                    prnNar = p3
                    TipPrintera = Printer3
                    NazivPrintera = KuhinjskiPrinter3
                ElseIf printerI = 4 Then
                    prnNar = p4
                    TipPrintera = Printer4
                    NazivPrintera = KuhinjskiPrinter4
                ElseIf printerI = 5 Then
                    prnNar = p5
                    TipPrintera = Printer5
                    NazivPrintera = KuhinjskiPrinter5
                End If

                ' br counts distinct plate numbers over every routed line of the order (any
                ' Printer other than 0), not just the lines on this slip. For example, lines on
                ' plates 1, 1 and 2 give br = 2, which turns on the plate headers below.
                DTN = SelectResult("Select Tanjur from Narudzbe where MT=" & MT & " and Kasa=" & Kasa & " and Stol=" & Stol & " and BrojNarudzbe=" & BrojNarudzbe & " and Printer <> 0 group by tanjur", False, Nothing)
                br = DTN.Rows.Count

                ' If the order has lines routed to this slot's own number, the routine leaves this
                ' printer out entirely.
                DTTanjur = SelectResult("Select * from Narudzbe where MT=" & MT & " and Kasa=" & Kasa & " and Stol=" & Stol & " and BrojNarudzbe=" & BrojNarudzbe & " and Printer in (" & printerI.ToString() & ") order by Tanjur,BrStavke", False, Nothing)
                If DTTanjur.Rows.Count > 0 Then
                    Continue For
                Else
                    ' ObavijestKuhinjskiPrinter holds a comma-separated list of printer numbers
                    ' pasted into IN (...). For example, "2,3" gives Printer in (2,3). With no
                    ' matching lines the slot is skipped, so no page is started or ended for it.
                    DTTanjur = SelectResult("Select * from Narudzbe where MT=" & MT & " and Kasa=" & Kasa & " and Stol=" & Stol & " and BrojNarudzbe=" & BrojNarudzbe & " and Printer in (" & GetSetting(myEXEname, "Param", "ObavijestKuhinjskiPrinter" & printerI.ToString(), "") & ") order by Tanjur,BrStavke", False, Nothing)
                    If DTTanjur.Rows.Count = 0 Then
                        Continue For
                    End If
                End If


                ' The five company header lines come from Hea1 to Hea5. Each is printed bold at 14
                ' pt when its BoldHea flag is set, otherwise at 10 pt.
                If GetSetting(myEXEname, "Param", "IspisZaglavljaNaNarudzbi", "0") = "1" Then
                    Try
                        If BoldHea1 Then
                            prnNar.FontBold = True
                            prnNar.FontSize = 14
                        Else
                            prnNar.FontBold = False
                            prnNar.FontSize = 10
                        End If
                        ' The font is set before measuring, so the text is centred at its printed
                        ' size. With ScaleWidth 4000 and a text width of 1000, CurrentX becomes
                        ' 2000 - 500 = 1500.
                        prnNar.CurrentX = (prnNar.ScaleWidth / 2) - (prnNar.TextWidth(Hea1) / 2)
                        ' An empty header line is not printed, but its font and position are still
                        ' applied.
                        If Len(Hea1) > 0 Then prnNar.Print(Hea1)

                        If BoldHea2 Then
                            prnNar.FontBold = True
                            prnNar.FontSize = 14
                        Else
                            prnNar.FontBold = False
                            prnNar.FontSize = 10
                        End If
                        prnNar.CurrentX = (prnNar.ScaleWidth / 2) - (prnNar.TextWidth(Hea2) / 2)
                        If Len(Hea2) > 0 Then prnNar.Print(Hea2)

                        If BoldHea3 Then
                            prnNar.FontBold = True
                            prnNar.FontSize = 14
                        Else
                            prnNar.FontBold = False
                            prnNar.FontSize = 10
                        End If
                        prnNar.CurrentX = (prnNar.ScaleWidth / 2) - (prnNar.TextWidth(Hea3) / 2)
                        If Len(Hea3) > 0 Then prnNar.Print(Hea3)

                        If BoldHea4 Then
                            prnNar.FontBold = True
                            prnNar.FontSize = 14
                        Else
                            prnNar.FontBold = False
                            prnNar.FontSize = 10
                        End If
                        prnNar.CurrentX = (prnNar.ScaleWidth / 2) - (prnNar.TextWidth(Hea4) / 2)
                        If Len(Hea4) > 0 Then prnNar.Print(Hea4)

                        If BoldHea5 Then
                            prnNar.FontBold = True
                            prnNar.FontSize = 14
                        Else
                            prnNar.FontBold = False
                            prnNar.FontSize = 10
                        End If
                        prnNar.CurrentX = (prnNar.ScaleWidth / 2) - (prnNar.TextWidth(Hea5) / 2)
                        If Len(Hea5) > 0 Then prnNar.Print(Hea5)
                    Catch ex As Exception
                        ' Any failure while printing the header only shows a message box. The rest
                        ' of the slip still prints.
                        moj_msgbox(My.Resources.GREŠKA_ZAGLAVLJE_FIRME_NA_NARU, My.Resources.ZAGLAVLJE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End Try

                End If

                ' TipNarudzbe 5 or 6 prints the number and table block at 14 pt. Every other
                ' value, including the default 0, uses 24 pt.
                If GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 5 Or GetSetting(myEXEname, "Param", "TipNarudzbe", 0) = 6 Then
                    prnNar.CurrentX = 0
                    prnNar.Font = New System.Drawing.Font("Arial narrow", 14, FontStyle.Bold)
                    prnNar.CurrentX = 0
                Else
                    prnNar.CurrentX = 0
                    prnNar.Font = New System.Drawing.Font("Arial narrow", 24, FontStyle.Bold)
                    prnNar.CurrentX = 0
                End If

                If Not myKopija Then
                    ' On an original slip the number shown is the stored UkNarudzbi for this
                    ' location plus 1, or 1 when no Brojcanik row exists. For example, a stored 57
                    ' prints as 58. The counter is not written back here.
                    If GetSetting(myEXEname, "Param", "IspisiRedniBrojNarudzbe", "0") = "1" Then
                        Dim sDTN As DataTable = Nothing
                        Dim uk As Long = 0
                        sDTN = SelectResult("Select UkNarudzbi as Uk from Brojcanik where MT=" & myMT, False, Nothing)
                        If sDTN.Rows.Count = 0 Then uk = 1 Else uk = sDTN.Rows(0)("Uk") + 1
                        prnNar.Print(GetSetting(myEXEname, "Param", "TekstIspredRednogBrNar", My.Resources.N) & uk.ToString)
                    End If
                Else
                    ' A copy reuses the RBNar saved on the first line of the slip, so it repeats
                    ' the number from the original.
                    If GetSetting(myEXEname, "Param", "IspisiRedniBrojNarudzbe", "0") = "1" Then
                        Dim uk As Long = DTTanjur.Rows(0)("RBNar")
                        prnNar.Print(GetSetting(myEXEname, "Param", "TekstIspredRednogBrNar", My.Resources.N) & uk.ToString)
                    End If
                End If

                If Not NazivPrintera = "" Then
                    prnNar.Print(NazivPrintera)
                End If
                ' Only one of these lines prints. KasaSamoBon comes first and uses the global
                ' myBrojNarudzbe, then delivery, then the table number unless BezStolova is "1". A
                ' delivery order prints its Stol minus 100000, so Stol 100042 prints 42.
                If GetSetting(myEXEname, "Param", "KasaSamoBon", "0") = "1" Then
                    prnNar.Print(My.Resources.BON0 & myBrojNarudzbe.ToString)
                ElseIf DTTanjur.Rows(0)("Dostava") = True Then
                    'napiši broj BON-a
                    prnNar.Print(My.Resources.DOSTAVA0 & (DTTanjur.Rows(0)("Stol") - 100000).ToString)
                ElseIf GetSetting(myEXEname, "Param", "BezStolova", "0") = "0" Then 'ne pise stol zbog fastfooda.'
                    ' The table label comes from TekstNaFormiStol, falling back to the resource
                    ' text when the setting is absent.
                    prnNar.Print(GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.STOL1) & DTTanjur.Rows(0)("Stol").ToString)
                End If

                ' This block finds the table by the global myStol and the MT and BrKase settings,
                ' not by the MT, Kasa and Stol arguments.
                If GetSetting(myEXEname, "Param", "IspisiNazivStola", "0") = "1" Then
                    prnNar.FontBold = True
                    prnNar.FontSize = 12
                    prnNar.Print("**********************************************************************")
                    Dim DTStol As DataTable = Nothing
                    Dim Naslov As String = "", Naziv As String = "", Adresa As String = "", Grad As String = "", KontaktOsoba As String = "", OIB As String = "", BrojTelefona As String = "", Email As String = "", Odjel As String = "", Kat As String = ""
                    DTStol = SelectResult("Select * from StoloviNaziv where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & myStol, False, Nothing)
                    If DTStol.Rows.Count > 0 Then
                        ' An AdresarDostava value of "0,0" means no delivery address and a KupacID
                        ' of -1 means no customer. Only the three combinations below print
                        ' details; when both are set, the block holds just its two star lines.
                        If DTStol.Rows(0)("KupacID") = -1 And DTStol.Rows(0)("AdresarDostava") = "0,0" Then
                            ' Mid keeps at most the first 40 characters of the table name.
                            prnNar.Print(Mid(DTStol.Rows(0)("Naziv"), 1, 40))
                        ElseIf DTStol.Rows(0)("KupacID") <> -1 And DTStol.Rows(0)("AdresarDostava") = "0,0" Then 'ako je samo kupac.'
                            Dim DTklijent As DataTable = Nothing
                            ' The customer's details are printed line by line, skipping empty
                            ' fields.
                            DTklijent = SelectResult("Select PB,Naziv,Adresa,PTT,Grad from AdresarEvidencijski where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and ID=" & DTStol.Rows(0)("KupacID"), False, Nothing)
                            If DTklijent.Rows.Count > 0 Then
                                prnNar.Print(My.Resources.Kupac)
                                If Len(DTklijent.Rows(0)("Naziv")) > 0 Then prnNar.Print(DTklijent.Rows(0)("Naziv").ToString)
                                If Len(DTklijent.Rows(0)("Adresa")) > 0 Then prnNar.Print(DTklijent.Rows(0)("Adresa").ToString)
                                If Len(DTklijent.Rows(0)("PTT")) > 0 Then prnNar.Print(DTklijent.Rows(0)("PTT").ToString & " " & DTklijent.Rows(0)("Grad").ToString)
                                If Len(DTklijent.Rows(0)("PB")) > 0 Then prnNar.Print(DTklijent.Rows(0)("PB").ToString)
                            End If
                        ElseIf DTStol.Rows(0)("KupacID") = -1 And DTStol.Rows(0)("AdresarDostava") <> "0,0" Then 'ako je samo dostava.
                            Dim DT As DataTable = Nothing
                            Dim retval() As Object = New Object(1) {}
                            ' AdresarDostava holds "ID,ID2", so "15,3" gives retval(0) = "15" and
                            ' retval(1) = "3". These two parts select one row of
                            ' AdresarDostavaDodatno. The array created above is simply replaced by
                            ' the Split result.
                            retval = Split(DTStol.Rows(0)("AdresarDostava"), ",")
                            DT = SelectResult("Select AdresarDostava.BrojTelefona,AdresarDostavaDodatno.Naziv, AdresarDostavaDodatno.Adresa, AdresarDostavaDodatno.Grad, AdresarDostavaDodatno.KontaktOsoba,AdresarDostavaDodatno.OIB, AdresarDostavaDodatno.Email,AdresarDostavaDodatno.Odjel,AdresarDostavaDodatno.Kat, AdresarDostavaDodatno.Napomena1,AdresarDostavaDodatno.Napomena2 from AdresarDostavaDodatno inner join AdresarDostava on AdresarDostava.ID=AdresarDostavaDodatno.ID where AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and AdresarDostavaDodatno.ID=" & retval(0) & " and AdresarDostavaDodatno.ID2=" & retval(1), False, Nothing)
                            If DT.Rows.Count > 0 Then
                                prnNar.Print(My.Resources.Adresa_dostave)
                                If Len(DT.Rows(0)("BrojTelefona")) > 0 Then prnNar.Print(DT.Rows(0)("BrojTelefona").ToString)
                                If Len(DT.Rows(0)("Naziv")) > 0 Then prnNar.Print(DT.Rows(0)("Naziv").ToString)
                                If Len(DT.Rows(0)("Adresa")) > 0 Then prnNar.Print(DT.Rows(0)("Adresa").ToString)
                                If Len(DT.Rows(0)("Grad")) > 0 Then prnNar.Print(DT.Rows(0)("Grad").ToString)
                                If Len(DT.Rows(0)("KontaktOsoba")) > 0 Then prnNar.Print(DT.Rows(0)("KontaktOsoba").ToString)
                                If Len(DT.Rows(0)("OIB")) > 0 Then prnNar.Print(DT.Rows(0)("OIB").ToString)
                                If Len(DT.Rows(0)("Email")) > 0 Then prnNar.Print(DT.Rows(0)("Email").ToString)
                                If Len(DT.Rows(0)("Odjel")) > 0 Then prnNar.Print(DT.Rows(0)("Odjel").ToString)
                                If Len(DT.Rows(0)("Kat")) > 0 Then prnNar.Print(DT.Rows(0)("Kat").ToString)
                                ' Both delivery notes print bold at 8 pt, below the address lines.
                                prnNar.FontBold = True
                                prnNar.FontSize = 8
                                If Len(DT.Rows(0)("Napomena1")) > 0 Then prnNar.Print(DT.Rows(0)("Napomena1").ToString)
                                If Len(DT.Rows(0)("Napomena2")) > 0 Then prnNar.Print(DT.Rows(0)("Napomena2").ToString)
                            End If
                        End If
                        ' The closing star line prints only when a StoloviNaziv row was found.
                        prnNar.Print("**********************************************************************")
                    End If
                End If
                If myKopija Then prnNar.Print(My.Resources.KOPIJA0)
                ' In mode without tables the waiter's name is printed at 20 pt so it stands out.
                ' Otherwise it stays at 8 pt, with the label at X 0 and the name at X 1000 in both
                ' cases.
                If GetSetting(myEXEname, "Param", "BezStolova", "0") = "1" Then
                    prnNar.FontSize = 8
                    prnNar.CurrentX = 0
                    prnNar.Write(My.Resources.Konobar1)
                    prnNar.FontSize = 20
                    prnNar.CurrentX = 1000
                    prnNar.Write(myImeOperatera)
                Else
                    prnNar.FontSize = 8
                    prnNar.CurrentX = 0
                    prnNar.Write(My.Resources.Konobar1)
                    prnNar.CurrentX = 1000
                    prnNar.Write(myImeOperatera)
                End If
                ' Print with no argument ends the line started by the Write calls above.
                prnNar.Print()
                prnNar.FontSize = 8
                prnNar.CurrentX = 0
                prnNar.Write(My.Resources.Vrijeme)
                prnNar.CurrentX = 1000
                ' The time shown is taken from the first line of this slip.
                prnNar.Print(Format(DTTanjur.Rows(0)("Vrijeme"), "dd.MM.yyyy HH:mm"))
                prnNar.FontSize = 12
                prnNar.Print("**********************************************************************")
                prnNar.FontBold = False
                If DTTanjur.Rows.Count > 0 Then

                    prnNar.Font = New System.Drawing.Font("Arial narrow", 8, FontStyle.Italic)
                    prnNar.FontBold = True
                    prnNar.CurrentY = prnNar.CurrentY + 500
                    ' The heading uses the Printer argument rather than the loop index, so every
                    ' slip in one call shows the same KuhinjskiPrinter text.
                    prnNar.Print(My.Resources.NARUDŽBE_ZA + GetSetting(myEXEname, "Param", "KuhinjskiPrinter" + Printer.ToString(), ""))
                    ' Plate headers appear only when the whole order has more than one plate. The
                    ' first plate is headed here and remembered in prvitanjur.
                    If br > 1 Then
                        prnNar.Print("------------------------------")
                        prnNar.Print(My.Resources.SLIJED1 & DTTanjur.Rows(0)("Tanjur"))
                        prvitanjur = DTTanjur.Rows(0)("Tanjur")
                        prnNar.Print("------------------------------")
                    End If
                    Dim P As Integer = 0
                    For P = 0 To DTTanjur.Rows.Count - 1 Step +1
                        ' Rows are sorted by Tanjur then BrStavke, so each plate's lines are
                        ' contiguous and get one header. The first row already matches prvitanjur,
                        ' so it is not headed twice.
                        If prvitanjur <> DTTanjur.Rows(P)("Tanjur") Then
                            If br > 1 Then
                                prnNar.Print("------------------------------")
                                prnNar.Print(My.Resources.SLIJED1 & DTTanjur.Rows(P)("Tanjur"))
                                prvitanjur = DTTanjur.Rows(P)("Tanjur")
                                prnNar.Print("------------------------------")
                            End If
                        End If
                        ' The quantity is written at the left margin and the item name at X 700 on
                        ' the same line.
                        prnNar.Write(IspisKolicineDecimale(DTTanjur.Rows(P)("Kolicina")))
                        prnNar.CurrentX = 700
                        prnNar.Print(DTTanjur.Rows(P)("Naziv"))
                    Next
                End If
                ' EndDoc finishes this printer's slip before the loop moves on to the next slot.
                prnNar.EndDoc()
            End If

        Next

    End Sub

End Module
