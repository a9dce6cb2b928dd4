' Draws the header block of a printed receipt for the receipt whose ID is in _rn_id, as one part
' of myPrn's page printing. One query loads the receipt, its location, customer and operator, and
' further lookups add the linked original receipt, the delivery address, the loyalty or other card
' and the delivery person. Each piece goes onto the page through crtaj and _crta in the order it
' is called, so moving a call moves that line on paper. The _rn_* flags and the myFiskalizirano
' flag, together with settings read through GetSetting under myEXEname and "Param", decide which
' sections appear.
Imports System.Drawing.Printing
Imports SmartPOS.modPCKasa


Partial Module mod_POSprinting
    Partial Public Class myPrn

        ''' <summary>
        ''' Has the PrintPage handler signature and passes args to every crtaj and _crta call, so
        ''' all drawing lands on the page being printed; sender is unused.
        ''' </summary>
        Private Sub _podaci_racuna(ByVal sender As Object, ByVal args As System.Drawing.Printing.PrintPageEventArgs)
            ' Picks the closed-receipt table mprGlava or the open-receipt table RacuniG, and the
            ' query below needs the same column names in both.
            Dim _gdje As String = IIf(_rn_zakljuceni, "mprGlava", "RacuniG")
            ' Everything below reads Rows(0), so this query must return a row for _rn_id; the
            ' inner join on mt requires a matching mt row. The isnull defaults give Grad '' and
            ' Odgoda 0 when the receipt has no Adresar row, so the due date below then equals
            ' DatumRacuna.
            Dim Racun As DataTable = SelectResult("select " & _gdje & ".id," + _gdje + ".mt,kasa,sat,brracuna,datumracuna,operater, StornoVezaID, " & _gdje & ".kupac, BrojR1 , adresar.NazivTvrtke, adresar.PTT, Operateri.ImeOperatera, Stol, NazivStola, isnull(adresar.Grad,'') Grad, adresar.Adresa , adresar.PB oib , isnull(adresar.Odgoda,0) Odgoda , mt.PTT mojptt, MT.Grad mojgrad, brojFakture, GodinaFakture from " & _gdje & " inner join mt on " & _gdje & ".mt=mt.mt left join Adresar on " & _gdje & ".kupac=Adresar.ID left join operateri on " & _gdje & ".Operater = Operateri.ID where " & _gdje & ".id = " & _rn_id, False, Nothing)
            Dim Stolovi As DataTable
            Dim dod As DataTable
            Dim Blagajnik As DataTable
            Dim idDostave() As Object

            ' Storno is checked before kopija, so a receipt with both flags gets only the storno
            ' heading; each heading is followed by a _crta(args, 1) call.
            If _rn_storno Then
                crtaj(My.Resources.S_T_O_R_N_O_R_A_Č_U_N_A, args, _ravnaj_sredina, True, 10, FontStyle.Regular)
                _crta(args, 1)
            ElseIf _rn_kopija Then
                crtaj(My.Resources.K_O_P_I_J_A_R_A_Č_U_N_A, args, _ravnaj_sredina, True, 10, FontStyle.Regular)
                _crta(args, 1)

            End If

            If _rn_pansionska_prehrana Then
                crtaj(My.Resources.PANSIONSKA_PREHRANA, args, _ravnaj_sredina, True, 10, FontStyle.Regular)
                _crta(args, 1)
            End If

            ' Both Kupac and BrojR1 nonzero selects the short form: number and date only. The
            ' number is BrRacuna, the location mark from FiskMTOznaka and Kasa joined by dashes,
            ' so BrRacuna 15 and Kasa 2 print as "15-", the mark, then "-2". The time for this
            ' branch is drawn later, in the myFiskalizirano block.
            If (Racun.Rows(0)("Kupac") <> 0) And (Racun.Rows(0)("BrojR1") <> 0) Then
                crtaj(My.Resources.Rn + Racun.Rows(0)("BrRacuna").ToString + "-" + FiskMTOznaka(Racun.Rows(0)("MT")).ToString + "-" + Racun.Rows(0)("Kasa").ToString, args, 0, False, 10, FontStyle.Regular)
                crtaj(My.Resources.Datum + Format(Racun.Rows(0)("DatumRacuna"), "dd.MM.yyyy"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
            Else

                ' The two branches under this setting differ only in the invoice number format and
                ' in the Sat line, which the "1" branch draws at size 16 bold instead of size 10
                ' regular.
                If GetSetting(myEXEname, "Param", "IspisiSatBoldNaRacunu", "0") = "0" Then
                    ' With an invoice number the block has two label/value pairs; without one, the
                    ' fiscal mark goes on a single left-aligned line.
                    If Racun.Rows(0)("BrojFakture") <> 0 Then
                        crtaj("Broj fakture :", args, 0, False, 10, FontStyle.Regular)
                        ' Formats as BrojFakture, location mark and a fixed -99999, so BrojFakture
                        ' 42 prints "42-", the mark, then "-99999".
                        crtaj(Racun.Rows(0)("BrojFakture").ToString + "-" + FiskMTOznaka(Racun.Rows(0)("MT")) + "-99999", args, _ravnaj_desno, True, 10, FontStyle.Regular)
                        crtaj("Fisk.oznaka :", args, 0, False, 10, FontStyle.Regular)
                        crtaj(Racun.Rows(0)("BrRacuna").ToString + "-" + FiskMTOznaka(Racun.Rows(0)("MT")).ToString + "-" + Racun.Rows(0)("Kasa").ToString, args, _ravnaj_desno, True, 10, FontStyle.Regular)

                    Else
                        crtaj("Fisk.oznaka :" + Racun.Rows(0)("BrRacuna").ToString + "-" + FiskMTOznaka(Racun.Rows(0)("MT")).ToString + "-" + Racun.Rows(0)("Kasa").ToString, args, 0, True, 10, FontStyle.Regular)
                    End If
                    crtaj(My.Resources.Datum3, args, 0, False, 10, FontStyle.Regular)
                    ' Place and date share one right-aligned value: mojptt and mojgrad come from
                    ' the mt row, not from the customer.
                    crtaj(Racun.Rows(0)("mojptt") & " " & Racun.Rows(0)("mojgrad") & "," & Format(Racun.Rows(0)("DatumRacuna"), "dd.MM.yyyy"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                    crtaj(My.Resources.Sat0, args, 0, False, 10, FontStyle.Regular)
                    crtaj(Racun.Rows(0)("Sat"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                    crtaj(My.Resources.Datum_isporuke0, args, 0, False, 10, FontStyle.Regular)
                    crtaj(Format(Racun.Rows(0)("DatumRacuna"), "dd.MM.yyyy"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                    crtaj(My.Resources.Datum_dospijeća0, args, 0, False, 10, FontStyle.Regular)
                    ' The due date is DatumRacuna plus Odgoda days, so Odgoda 15 prints a date
                    ' fifteen days after the invoice date.
                    crtaj(Format(Racun.Rows(0)("DatumRacuna").AddDays(Racun.Rows(0)("Odgoda")), "dd.MM.yyyy"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                Else

                    If Racun.Rows(0)("BrojFakture") <> 0 Then
                        crtaj("Broj fakture :", args, 0, False, 10, FontStyle.Regular)
                        ' This setting shows the invoice number as BrojFakture/GodinaFakture, so
                        ' BrojFakture 42 prints as "42/" followed by GodinaFakture.
                        crtaj(Racun.Rows(0)("BrojFakture").ToString + "/" + Racun.Rows(0)("GodinaFakture").ToString, args, _ravnaj_desno, True, 10, FontStyle.Regular)
                        crtaj("Fisk.oznaka :", args, 0, False, 10, FontStyle.Regular)
                        crtaj(Racun.Rows(0)("BrRacuna").ToString + "-" + FiskMTOznaka(Racun.Rows(0)("MT")).ToString + "-" + Racun.Rows(0)("Kasa").ToString, args, _ravnaj_desno, True, 10, FontStyle.Regular)

                    Else
                        crtaj("Fisk.oznaka :" + Racun.Rows(0)("BrRacuna").ToString + "-" + FiskMTOznaka(Racun.Rows(0)("MT")).ToString + "-" + Racun.Rows(0)("Kasa").ToString, args, 0, True, 10, FontStyle.Regular)
                    End If
                    crtaj(My.Resources.Datum3, args, 0, False, 10, FontStyle.Regular)
                    crtaj(Racun.Rows(0)("mojptt") & " " & Racun.Rows(0)("mojgrad") & "," & Format(Racun.Rows(0)("DatumRacuna"), "dd.MM.yyyy"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                    crtaj(My.Resources.Sat0, args, 0, False, 16, FontStyle.Bold)
                    crtaj(Racun.Rows(0)("Sat"), args, _ravnaj_desno, True, 16, FontStyle.Bold)
                    crtaj(My.Resources.Datum_isporuke0, args, 0, False, 10, FontStyle.Regular)
                    crtaj(Format(Racun.Rows(0)("DatumRacuna"), "dd.MM.yyyy"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                    crtaj(My.Resources.Datum_dospijeća0, args, 0, False, 10, FontStyle.Regular)
                    crtaj(Format(Racun.Rows(0)("DatumRacuna").AddDays(Racun.Rows(0)("Odgoda")), "dd.MM.yyyy"), args, _ravnaj_desno, True, 10, FontStyle.Regular)

                End If


            End If

            ' A nonzero StornoVezaID points at another receipt. It is looked up first in RacuniG
            ' by IDOrg, then in MPRGlava by ID. If neither table has it, the link lines are
            ' silently left out.
            If Racun.Rows(0)("StornoVezaID") <> 0 Then
                Stolovi = Nothing
                Stolovi = SelectResult("Select BrRacuna,MT,Kasa,Datum,DatumRacuna from RacuniG where IDOrg = " & Racun.Rows(0)("StornoVezaID"), False, Nothing)
                If Stolovi.Rows.Count = 0 Then

                    Stolovi = SelectResult("Select BrRacuna,MT,Kasa,Datum,DatumRacuna from MPRGlava where ID = " & Racun.Rows(0)("StornoVezaID"), False, Nothing)

                End If
                If Stolovi.Rows.Count > 0 Then
                    crtaj(My.Resources.Veza_Rn & Stolovi.Rows(0)("BrRacuna") & "-" & FiskMTOznaka(Stolovi.Rows(0)("MT")) & "-" & Stolovi.Rows(0)("Kasa"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                    ' Prints the linked receipt's Datum with time to the second, while the next
                    ' line prints its DatumRacuna as a date only.
                    crtaj(My.Resources.Fiskalni_datum0 + Format(Stolovi.Rows(0)("Datum"), "dd.MM.yyyy HH:mm:ss"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                    crtaj(My.Resources.Datum_ispisa1 + Format(Stolovi.Rows(0)("DatumRacuna"), "dd.MM.yyyy"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                End If
            End If
            ' Blagajnik is reused as a scratch table for every later lookup, so each section
            ' reassigns it before reading Rows.
            Blagajnik = Nothing
            ' With myFiskalizirano set, the operator name is always drawn right-aligned, and the
            ' bold-time setting switches the fourth argument to True. Otherwise BlagajnikNaRacunu,
            ' default "1", decides whether the name appears at all, and it is then left-aligned.
            If myFiskalizirano Then
                If GetSetting(myEXEname, "Param", "IspisiSatBoldNaRacunu", "0") = "0" Then
                    crtaj(Racun.Rows(0)("ImeOperatera").ToString, args, _ravnaj_desno, False, 10, FontStyle.Regular)
                Else
                    crtaj(Racun.Rows(0)("ImeOperatera").ToString, args, _ravnaj_desno, True, 10, FontStyle.Regular)
                End If
            Else
                If GetSetting(myEXEname, "Param", "BlagajnikNaRacunu", "1") = "1" Then
                    crtaj(Racun.Rows(0)("ImeOperatera").ToString, args, 0, False, 10, FontStyle.Regular)
                End If
            End If
            ' In fiscal mode the time is drawn here only for the short R1 header, because the
            ' other header form above already drew a Sat line. Otherwise an empty right-aligned
            ' string is drawn in its place.
            If myFiskalizirano Then
                If (Racun.Rows(0)("Kupac") <> 0) And (Racun.Rows(0)("BrojR1") <> 0) Then


                    If GetSetting(myEXEname, "Param", "IspisiSatBoldNaRacunu", "0") = "0" Then
                        ' Sat is converted to DateTime and cut to HH:mm:ss, whereas the bold
                        ' branch below draws the raw Sat value.
                        crtaj(Format(Convert.ToDateTime(Racun.Rows(0)("Sat")), "HH:mm:ss"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                    Else
                        crtaj(My.Resources.Sat0, args, 0, False, 16, FontStyle.Bold)
                        crtaj(Racun.Rows(0)("Sat"), args, _ravnaj_desno, True, 16, FontStyle.Bold)
                    End If
                Else
                    crtaj("", args, _ravnaj_desno, True, 10, FontStyle.Regular)
                End If
            Else


                ' With SatNaRacunu off, _currentY is moved down by 10 directly instead of drawing
                ' the time, so the lines that follow still start lower.
                If GetSetting(myEXEname, "Param", "SatNaRacunu", "1") = "1" Then
                    crtaj(Format(Convert.ToDateTime(Racun.Rows(0)("Sat")), "HH:mm:ss"), args, _ravnaj_desno, True, 10, FontStyle.Regular)
                Else
                    _currentY = _currentY + 10
                End If
            End If

            ' Table output needs _rn_ispisStola. IspisiNazivStola "1" lets a non-empty NazivStola
            ' add a separator and extra lines. An empty name, or the setting off, gives only the
            ' table or delivery line.
            If _rn_ispisStola Then
                If GetSetting(myEXEname, "Param", "IspisiNazivStola", "0") = "1" Then
                    ' Both branches draw the same table or delivery line. Only a non-empty
                    ' NazivStola adds the separator and the marker-based details after it.
                    If Len(Racun.Rows(0)("NazivStola")) = 0 Then
                        If _rn_dostava Then
                            ' Delivery table numbers are stored offset by 100000, so Stol 100007
                            ' prints as the delivery label followed by 7.
                            crtaj(My.Resources.Dostava1 + (Racun.Rows(0)("Stol") - 100000).ToString, args, 0, True, 10, FontStyle.Regular)
                        Else
                            ' IIf evaluates both arms and StoloviNazivNaziv is called twice. A
                            ' non-empty table name follows the TekstNaFormiStol prefix, which
                            ' defaults to the Stol0 resource; otherwise the raw Stol number
                            ' follows it.
                            crtaj(IIf(StoloviNazivNaziv(Racun.Rows(0)("Stol")) <> "", GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) + StoloviNazivNaziv(Racun.Rows(0)("Stol")), GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) + Racun.Rows(0)("Stol").ToString), args, 0, True, 10, FontStyle.Regular)
                        End If
                    Else
                        If _rn_dostava Then
                            crtaj(My.Resources.Dostava1 + (Racun.Rows(0)("Stol") - 100000).ToString, args, 0, True, 10, FontStyle.Regular)
                        Else
                            crtaj(IIf(StoloviNazivNaziv(Racun.Rows(0)("Stol")) <> "", GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) + StoloviNazivNaziv(Racun.Rows(0)("Stol")), GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) + Racun.Rows(0)("Stol").ToString), args, 0, True, 10, FontStyle.Regular)
                        End If
                        _crta(args, 1)
                        ' A NazivStola starting with "ß" holds an AdresarEvidencijski ID after the
                        ' marker: "ß12" gives Mid "12" and Val 12. Non-numeric text gives Val 0.
                        ' The lookup is limited to the MT setting, which defaults to "1".
                        If Left(Racun.Rows(0)("NazivStola"), 1) = "ß" Then
                            Stolovi = Nothing
                            Stolovi = SelectResult("Select PB,Naziv,Adresa,PTT,Grad from AdresarEvidencijski where MT=" + GetSetting(myEXEname, "Param", "MT", "1") + " and ID=" & Val(Mid(Racun.Rows(0)("NazivStola"), 2)), False, Nothing)
                            If Stolovi.Rows.Count > 0 Then
                                crtaj(My.Resources.Kupac, args, 0, True, 10, FontStyle.Regular)
                                ' The customer block is centred at size 12 bold, one field per
                                ' line, and empty fields still take a line here, unlike the
                                ' delivery block below.
                                crtaj(Stolovi.Rows(0)("Naziv").ToString, args, _ravnaj_sredina, True, 12, FontStyle.Bold)
                                crtaj(Stolovi.Rows(0)("Adresa").ToString, args, _ravnaj_sredina, True, 12, FontStyle.Bold)
                                crtaj(Stolovi.Rows(0)("PTT").ToString + " " + Stolovi.Rows(0)("Grad").ToString, args, _ravnaj_sredina, True, 12, FontStyle.Bold)
                                crtaj(Stolovi.Rows(0)("PB").ToString, args, _ravnaj_sredina, True, 12, FontStyle.Bold)

                            End If
                        Else
                            If Left(Racun.Rows(0)("NazivStola"), 1) = "¤" Then
                                ' The text after the "¤" marker must hold two comma-separated
                                ' numbers: "¤12,3" gives ID 12 and ID2 3. Without a comma, Split
                                ' returns one element and idDostave(1) is out of range. This New
                                ' Object(1) is replaced by the Split result on the next line.
                                idDostave = New Object(1) {}
                                idDostave = Split(Mid(Racun.Rows(0)("NazivStola"), 2), ",")
                                dod = Nothing
                                ' The delivery lookup is limited to the configured MT and BrKase,
                                ' which both default to "1", and matches ID and ID2 from the two
                                ' parts after the "¤" marker through Val.
                                dod = SelectResult("Select AdresarDostava.BrojTelefona,AdresarDostavaDodatno.Naziv, AdresarDostavaDodatno.Adresa, AdresarDostavaDodatno.Grad, AdresarDostavaDodatno.KontaktOsoba,AdresarDostavaDodatno.OIB, AdresarDostavaDodatno.Email,AdresarDostavaDodatno.Odjel,AdresarDostavaDodatno.Kat, AdresarDostavaDodatno.Napomena1,AdresarDostavaDodatno.Napomena2 from AdresarDostavaDodatno inner join AdresarDostava on AdresarDostava.ID=AdresarDostavaDodatno.ID where AdresarDostava.MT=" + GetSetting(myEXEname, "Param", "MT", "1") + " and AdresarDostava.Kasa=" + GetSetting(myEXEname, "Param", "BrKase", "1") + " and AdresarDostavaDodatno.ID=" & Val(idDostave(0)) & " and AdresarDostavaDodatno.ID2=" & Val(idDostave(1)), False, Nothing)
                                ' When no row matches, nothing is drawn for the delivery address,
                                ' not even its label.
                                If dod.Rows.Count > 0 Then
                                    crtaj(My.Resources.Adresa_dostave, args, 0, True, 10, FontStyle.Regular)
                                    ' Each delivery field is drawn only when its length is above
                                    ' zero, so empty fields leave no blank line. The two notes use
                                    ' size 8 instead of 12.
                                    If Len(dod.Rows(0)("BrojTelefona")) > 0 Then
                                        crtaj(dod.Rows(0)("BrojTelefona").ToString, args, _ravnaj_sredina, True, 12, FontStyle.Bold)
                                    End If
                                    If Len(dod.Rows(0)("Naziv")) > 0 Then
                                        crtaj(dod.Rows(0)("Naziv").ToString, args, _ravnaj_sredina, True, 12, FontStyle.Bold)
                                    End If
                                    If Len(dod.Rows(0)("Adresa")) > 0 Then
                                        crtaj(dod.Rows(0)("Adresa").ToString, args, _ravnaj_sredina, True, 12, FontStyle.Bold)
                                    End If
                                    If Len(dod.Rows(0)("Grad")) > 0 Then
                                        crtaj(dod.Rows(0)("Grad").ToString, args, _ravnaj_sredina, True, 12, FontStyle.Bold)
                                    End If

                                    If Len(dod.Rows(0)("KontaktOsoba")) > 0 Then
                                        crtaj(dod.Rows(0)("KontaktOsoba").ToString, args, _ravnaj_sredina, True, 12, FontStyle.Bold)
                                    End If
                                    If Len(dod.Rows(0)("OIB")) > 0 Then
                                        crtaj(dod.Rows(0)("OIB").ToString, args, _ravnaj_sredina, True, 12, FontStyle.Bold)
                                    End If
                                    If Len(dod.Rows(0)("Email")) > 0 Then
                                        crtaj(dod.Rows(0)("Email").ToString, args, _ravnaj_sredina, True, 12, FontStyle.Bold)
                                    End If
                                    If Len(dod.Rows(0)("Odjel")) > 0 Then
                                        crtaj(dod.Rows(0)("Odjel").ToString, args, _ravnaj_sredina, True, 12, FontStyle.Bold)
                                    End If
                                    If Len(dod.Rows(0)("Kat")) > 0 Then
                                        crtaj(dod.Rows(0)("Kat").ToString, args, _ravnaj_sredina, True, 12, FontStyle.Bold)
                                    End If
                                    If Len(dod.Rows(0)("Napomena1")) > 0 Then
                                        crtaj(dod.Rows(0)("Napomena1").ToString, args, _ravnaj_sredina, True, 8, FontStyle.Bold)
                                    End If
                                    If Len(dod.Rows(0)("Napomena2")) > 0 Then
                                        crtaj(dod.Rows(0)("Napomena2").ToString, args, _ravnaj_sredina, True, 8, FontStyle.Bold)
                                    End If

                                End If
                            Else
                                ' Any other non-empty NazivStola, without a "ß" or "¤" marker, is
                                ' drawn as it stands on its own line.
                                crtaj(Racun.Rows(0)("NazivStola").ToString, args, 0, True, 10, FontStyle.Regular)
                            End If

                        End If


                    End If
                Else
                    ' With IspisiNazivStola not "1", the stored name is ignored and only the table
                    ' or delivery line is drawn, using the same 100000 offset and prefix rules as
                    ' above.
                    If _rn_dostava Then
                        crtaj(My.Resources.Dostava1 + (Racun.Rows(0)("Stol") - 100000).ToString, args, 0, True, 10, FontStyle.Regular)
                    Else
                        crtaj(IIf(StoloviNazivNaziv(Racun.Rows(0)("Stol")) <> "", GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) + StoloviNazivNaziv(Racun.Rows(0)("Stol")), GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) + Racun.Rows(0)("Stol").ToString), args, 0, True, 10, FontStyle.Regular)
                    End If

                End If

            End If

            ' Loyalty mode finds the card through the receipt header's Loyalty column, in MPRGlava
            ' or RacuniG by _rn_zakljuceni, and limits it to the MT setting, which here defaults
            ' to "0" rather than "1".
            If (GetSetting(myEXEname, "Param", "Loyality", "0")) = "1" Then
                Dim Bodova As Decimal = 0
                If _rn_zakljuceni Then
                    ' LoyalityBodovi is left-joined, so a card without a points row still prints
                    ' and UkupnoBodova arrives as DBNull.
                    Blagajnik = SelectResult("select LoyalityCard.NazivKorisnika, LoyalityCard.AdresaKorisnika, LoyalityCard.PTT, LoyalityCard.Grad,LoyalityCard.OIBKorisnika, LoyalityCard.VrijediDo, LoyalityCard.Napomena, LoyalityBodovi.UkupnoBodova, LoyalityCard.SkupljaBodove,LoyalityCard.RucniOdabir from LoyalityCard inner join MPRGlava on LoyalityCard.Kartica = MPRGlava.Loyalty left join LoyalityBodovi on LoyalityBodovi.Kartica = LoyalityCard.Kartica where MPRGlava.ID = " & _rn_id & " and MPRGlava.MT = " + GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                Else
                    Blagajnik = SelectResult("select LoyalityCard.NazivKorisnika, LoyalityCard.AdresaKorisnika, LoyalityCard.PTT, LoyalityCard.Grad,LoyalityCard.OIBKorisnika, LoyalityCard.VrijediDo, LoyalityCard.Napomena, LoyalityBodovi.UkupnoBodova, LoyalityCard.SkupljaBodove,LoyalityCard.RucniOdabir from LoyalityCard inner join RacuniG on LoyalityCard.Kartica = RacuniG.Loyalty left join LoyalityBodovi on LoyalityBodovi.Kartica = LoyalityCard.Kartica where RacuniG.ID = " & _rn_id & " and RacuniG.MT = " + GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                End If
                If Blagajnik.Rows.Count > 0 Then
                    crtaj(My.Resources.LOYALITY_KARTICA, args, 0, True, 10, FontStyle.Regular)
                    crtaj(Blagajnik.Rows(0)("NazivKorisnika"), args, 0, True, 10, FontStyle.Regular)
                    ' A card with RucniOdabir True prints only the name and expiry date. Otherwise
                    ' address, postcode with city, OIB and expiry follow the name.
                    If Blagajnik.Rows(0)("RucniOdabir") = True Then
                        crtaj(My.Resources.KARTICA_VRIJEDI_DO & Format(Blagajnik.Rows(0)("VrijediDo"), "dd.MM.yyyy"), args, 0, True, 10, FontStyle.Regular)
                    Else
                        crtaj(Blagajnik.Rows(0)("AdresaKorisnika"), args, 0, True, 10, FontStyle.Regular)
                        crtaj(Blagajnik.Rows(0)("PTT") & " " & Blagajnik.Rows(0)("Grad"), args, 0, True, 10, FontStyle.Regular)
                        crtaj(My.Resources.OIB1 & Blagajnik.Rows(0)("OIBKorisnika"), args, 0, True, 10, FontStyle.Regular)
                        crtaj(My.Resources.KARTICA_VRIJEDI_DO & Format(Blagajnik.Rows(0)("VrijediDo"), "dd.MM.yyyy"), args, 0, True, 10, FontStyle.Regular)
                    End If

                    ' DBNull points become 0, so the points line below is skipped for cards
                    ' without a points row.
                    If IsDBNull(Blagajnik.Rows(0)("UkupnoBodova")) Then
                        Bodova = 0
                    Else
                        Bodova = Blagajnik.Rows(0)("UkupnoBodova")

                    End If
                    ' Points appear only when the total is above zero and the card has
                    ' SkupljaBodove set; the line shows the stored UkupnoBodova value.
                    If Bodova > 0 And (Blagajnik.Rows(0)("SkupljaBodove") = True) Then

                        crtaj(My.Resources.UKUPNO_SAKUPLJENIH_BODOVA & Blagajnik.Rows(0)("UkupnoBodova"), args, 0, True, 10, FontStyle.Regular)
                    End If

                End If
            Else
                ' Without loyalty mode, Cent "1" finds the card through the payment rows' Sifra,
                ' using MPRPlacanja for closed receipts and RacuniP for open ones, and prints only
                ' the name and expiry.
                If GetSetting(myEXEname, "Param", "Cent", "0") = "1" Then
                    If _rn_zakljuceni Then
                        Blagajnik = SelectResult("select LoyalityCard.NazivKorisnika, LoyalityCard.AdresaKorisnika, LoyalityCard.PTT, LoyalityCard.Grad,LoyalityCard.OIBKorisnika, LoyalityCard.VrijediDo, LoyalityCard.Napomena from LoyalityCard inner join MPRPlacanja on LoyalityCard.Kartica = MPRPlacanja.Sifra where MPRPlacanja.ID = " & _rn_id, False, Nothing)
                    Else
                        Blagajnik = SelectResult("select LoyalityCard.NazivKorisnika, LoyalityCard.AdresaKorisnika, LoyalityCard.PTT, LoyalityCard.Grad,LoyalityCard.OIBKorisnika, LoyalityCard.VrijediDo, LoyalityCard.Napomena from LoyalityCard inner join RacuniP on LoyalityCard.Kartica = RacuniP.Sifra where RacuniP.ID = " & _rn_id, False, Nothing)
                    End If
                    If Blagajnik.Rows.Count > 0 Then
                        crtaj(My.Resources.KARTICA0, args, 0, True, 10, FontStyle.Regular)
                        crtaj(Blagajnik.Rows(0)("NazivKorisnika"), args, 0, True, 10, FontStyle.Regular)
                        crtaj(My.Resources.KARTICA_VRIJEDI_DO & Format(Blagajnik.Rows(0)("VrijediDo"), "dd.MM.yyyy"), args, 0, True, 10, FontStyle.Regular)

                    End If

                End If
            End If

            ' This check runs whatever the Loyality setting is. With Cent "0" it looks up a
            ' RepkaKartice card through RacuniP only, for both closed and open receipts.
            If GetSetting(myEXEname, "Param", "Cent", "0") = "0" Then
                Blagajnik = SelectResult(" Select RepkaKartice.Ime, RepkaKartice.VrijediDo  from RepkaKartice  inner join RacuniP on RepkaKartice.Sifra = RacuniP.Sifra  where RacuniP.ID = " & _rn_id, False, Nothing)
                If Blagajnik.Rows.Count > 0 Then
                    crtaj(My.Resources.KARTICA0, args, 0, True, 10, FontStyle.Regular)
                    crtaj(Blagajnik.Rows(0)("Ime"), args, 0, True, 10, FontStyle.Regular)
                    crtaj(My.Resources.KARTICA_VRIJEDI_DO & Format(Blagajnik.Rows(0)("VrijediDo"), "dd.MM.yyyy"), args, 0, True, 10, FontStyle.Regular)

                End If

            End If

            ' The delivery person is drawn only when DostavljacNaRacunu is "1" and the receipt is
            ' a delivery. The left join keeps the receipt row when no Dostavljaci row matches, so
            ' Ime can then be DBNull.
            If ((GetSetting(myEXEname, "Param", "DostavljacNaRacunu", "0")) = "1") And _rn_dostava Then
                If _rn_zakljuceni Then
                    Blagajnik = SelectResult(" SELECT Dostavljaci.Ime  FROM MprGlava LEFT JOIN  Dostavljaci ON MprGlava.Dostavljac = Dostavljaci.ID  where MprGlava.ID = " & _rn_id, False, Nothing)

                Else
                    Blagajnik = SelectResult(" SELECT Dostavljaci.Ime  FROM RacuniG LEFT JOIN  Dostavljaci ON RacuniG.Dostavljac = Dostavljaci.ID  where RacuniG.ID = " & _rn_id, False, Nothing)

                End If
                crtaj(My.Resources.Dostavljač & Blagajnik.Rows(0)("Ime"), args, 0, True, 10, FontStyle.Regular)
            End If

            Blagajnik = Nothing
            ' Blagajnik is cleared and the block ends with _crta(args, 2), where the headings
            ' above use _crta(args, 1).
            _crta(args, 2)
        End Sub

    End Class
End Module
