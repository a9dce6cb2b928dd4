' Prints the header block of a hotel consumption confirmation for one bill in H_Glava. The block
' holds the title, bill number with till, date, operator and time, an optional table line,
' optional loyalty card details, and then the reservation and room. PodaciRacunaHotel is the entry
' point: when the RacuniRAWIspis setting is "0" it hands the work to PodaciRacunaHotelWIN, which
' writes straight to the printer object p and returns an empty string. Otherwise it builds the
' same block as text lines ended by line feeds, padded to myPrinter.ZnakovaUredu columns, and
' returns it. Both paths re-query H_Glava for each section and catch every error, so a failure
' never reaches the caller.
Imports CrystalDecisions.CrystalReports.Engine
Partial Module modPOSIspisi

#Region "Hotel"
    ''' <summary>
    ''' Printer-driven variant: sends each field to p through p.Write, p.Print and the POSDesno and
    ''' POSCrtaWIN helpers, with no column padding of its own.
    ''' </summary>
    Private Sub PodaciRacunaHotelWIN(ByVal IDRačuna As Long, Optional ByVal IspisStola As Boolean = False, Optional ByVal Storno As Boolean = False, Optional ByVal Kopija As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, Optional ByVal Dostava As Boolean = False, Optional ByVal PansionskaPrehrana As Boolean = False)
        Dim q As String = ""
        Dim IDRezervacije As Long = 0
        Dim sSoba As String = ""
        Dim T As DataTable
        Try
            ' Rows(0) assumes the bill exists; with no matching row the exception lands in the
            ' Catch and a message box is shown. Reservation and room are saved now because T is
            ' reused for every later query.
            T = SelectResult("Select * from H_Glava WHERE ID=" & IDRačuna, False, Nothing)
            IDRezervacije = T.Rows(0)("IDRezervacije")
            sSoba = T.Rows(0)("NazivSobe")

            q = POS_Sredina(My.Resources.POTVRDA_KONZUMACIJE, False, myPrinter.ZnakovaUredu, False, False)
            POSCrtaWIN(True)
            p.Write(My.Resources.Konzumacija & T.Rows(0)("BrRacuna").ToString + "-" + T.Rows(0)("Kasa").ToString)
            POSDesno(My.Resources.Datum & Format(T.Rows(0)("DatumRacuna"), "dd.MM.yyyy").ToString)
            ' The LEFT JOIN still returns the bill row when the operator has no match, so
            ' ImeOperatera is DBNull and ToString prints an empty name.
            T = SelectResult(" SELECT Operateri.ImeOperatera  FROM H_Glava LEFT JOIN  Operateri ON H_Glava.Operater = Operateri.ID  where H_Glava.ID = " & IDRačuna, False, Nothing)
            p.Write(T.Rows(0)("ImeOperatera").ToString)
            T = SelectResult(" SELECT H_Glava.Sat, H_Glava.Stol  FROM H_Glava  where H_Glava.ID = " & IDRačuna, False, Nothing)
            POSDesno(Format(Convert.ToDateTime(T.Rows(0)("Sat")), "HH:mm:ss").ToString)
            If IspisStola Then
                T = SelectResult(" SELECT H_Glava.Sat, H_Glava.Stol, H_Glava.NazivStola  FROM H_Glava  where H_Glava.ID = " & IDRačuna, False, Nothing)
                ' With IspisiNazivStola set to "1" the table's name is printed, falling back to
                ' the table number when the name is empty; any other value always prints the
                ' number.
                If GetSetting(myEXEname, "Param", "IspisiNazivStola", "0") = "1" Then
                    If Len(T.Rows(0)("NazivStola")) = 0 Then
                        p.Print(My.Resources.Stol0 & T.Rows(0)("Stol").ToString())
                    Else
                        p.Print(T.Rows(0)("NazivStola").ToString())
                    End If
                Else
                    p.Print(My.Resources.Stol0 & T.Rows(0)("Stol").ToString())
                End If
            End If
            ' The loyalty section runs only when the Loyality setting is "1". The inner join on
            ' H_Glava.Loyalty gives no rows for a bill without a card, so the section is skipped;
            ' the MT setting also has to match the bill.
            If GetSetting(myEXEname, "Param", "Loyality", "0") = "1" Then
                Dim UkupnoBodovaUE As Decimal = Nothing
                T = SelectResult("select LoyalityCard.NazivKorisnika, LoyalityCard.AdresaKorisnika, LoyalityCard.PTT, LoyalityCard.Grad,LoyalityCard.OIBKorisnika, LoyalityCard.VrijediDo, LoyalityCard.Napomena, LoyalityBodovi.UkupnoBodova, LoyalityCard.SkupljaBodove,LoyalityCard.RucniOdabir from LoyalityCard inner join H_Glava on LoyalityCard.Kartica = H_Glava.Loyalty left join LoyalityBodovi on LoyalityBodovi.Kartica = LoyalityCard.Kartica where H_Glava.ID = " & IDRačuna & " and H_Glava.MT = " & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                If T.Rows.Count > 0 Then
                    p.Print(My.Resources.LOYALITY_KARTICA)
                    p.Print(T.Rows(0)("NazivKorisnika"))
                    ' A card with RucniOdabir true prints only the holder's name and expiry; other
                    ' cards also print address, postcode with city, and OIB.
                    If T.Rows(0)("RucniOdabir") = True Then
                        p.Print(My.Resources.KARTICA_VRIJEDI_DO & Format(T.Rows(0)("VrijediDo"), "dd.MM.yyyy"))
                    Else
                        p.Print(T.Rows(0)("AdresaKorisnika"))
                        p.Print(T.Rows(0)("PTT") & " " & T.Rows(0)("Grad"))
                        p.Print(My.Resources.OIB1 & T.Rows(0)("OIBKorisnika"))
                        p.Print(My.Resources.KARTICA_VRIJEDI_DO & Format(T.Rows(0)("VrijediDo"), "dd.MM.yyyy"))
                    End If
                    ' The LEFT JOIN to LoyalityBodovi yields DBNull for a card with no points row,
                    ' which is treated as 0 so the points line is left out.
                    If IsDBNull(T.Rows(0)("UkupnoBodova")) Then
                        UkupnoBodovaUE = 0
                    Else
                        UkupnoBodovaUE = T.Rows(0)("UkupnoBodova")
                    End If
                    ' The points line needs both a positive total and a card flagged to collect
                    ' points; VB's And evaluates both operands.
                    If UkupnoBodovaUE > 0 And T.Rows(0)("SkupljaBodove") = True Then
                        p.Print(My.Resources.UKUPNO_SAKUPLJENIH_BODOVA & T.Rows(0)("UkupnoBodova"))
                    End If
                End If
            End If

            p.Print(My.Resources.REZERVACIJA0 & IDRezervacije)
            p.Print(My.Resources.SOBA & sSoba)
            T = Nothing
            POSCrtaWIN(True)
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PodaciRačuna & vbCrLf & ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Entry point: returns the formatted block, or an empty string after the WIN path or after any
    ''' error.
    ''' </summary>
    Public Function PodaciRacunaHotel(ByVal IDRačuna As Long, Optional ByVal IspisStola As Boolean = False, Optional ByVal Storno As Boolean = False, Optional ByVal Kopija As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, Optional ByVal Dostava As Boolean = False, Optional ByVal PansionskaPrehrana As Boolean = False) As String
        ' The default "1" keeps raw text mode unless the setting is explicitly "0".
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            PodaciRacunaHotelWIN(IDRačuna, IspisStola, Storno, Kopija, Zakljuceni, Dostava, PansionskaPrehrana)
            Return ""
        End If
        Dim q As String = ""
        Dim IDRezervacije As Long = 0
        Dim sSoba As String = ""
        Dim T As DataTable
        Try
            T = SelectResult("Select * from H_Glava WHERE ID=" & IDRačuna, False, Nothing)
            IDRezervacije = T.Rows(0)("IDRezervacije")
            sSoba = T.Rows(0)("NazivSobe")
            q += POS_Sredina(My.Resources.POTVRDA_KONZUMACIJE, False, myPrinter.ZnakovaUredu, False, False) + vbLf

            ' Separator rule of "=" exactly ZnakovaUredu characters wide, repeated at the end of
            ' the block.
            For i = 1 To myPrinter.ZnakovaUredu
                q &= "="
            Next
            q &= vbLf

            Try
                ' The left part is padded to width-17 and the date part is right-aligned in 17, so
                ' at width 40 the line is 23 + 17 = 40 columns when neither part is longer. A
                ' width below 17 makes PadRight throw; Poruka shows a message and the line is left
                ' out while the rest is still built.
                q &= ((My.Resources.Konzumacija & T.Rows(0)("BrRacuna").ToString + "-" + T.Rows(0)("Kasa").ToString).ToString().PadRight(myPrinter.ZnakovaUredu - 17, " ") & (My.Resources.Datum & Format(T.Rows(0)("DatumRacuna"), "dd.MM.yyyy")).ToString().PadLeft(17, " ")) & vbLf
            Catch ex As Exception
                Poruka(My.Resources.MAX_BROJ_ZNAKOVA_U_REDU_NIJE_P)
            End Try
            T = SelectResult(" SELECT Operateri.ImeOperatera  FROM H_Glava LEFT JOIN  Operateri ON H_Glava.Operater = Operateri.ID  where H_Glava.ID = " & IDRačuna, False, Nothing)
            ' No line feed here: the name is padded to width-8 and the eight-character HH:mm:ss
            ' time follows on the same line, e.g. 32 + 8 = 40 at width 40.
            q += T.Rows(0)("ImeOperatera").ToString().PadRight(myPrinter.ZnakovaUredu - 8)
            T = SelectResult(" SELECT H_Glava.Sat, H_Glava.Stol  FROM H_Glava  where H_Glava.ID = " & IDRačuna, False, Nothing)
            q += Format(Convert.ToDateTime(T.Rows(0)("Sat")), "HH:mm:ss") & vbLf
            If IspisStola Then
                T = SelectResult(" SELECT H_Glava.Sat, H_Glava.Stol, H_Glava.NazivStola  FROM H_Glava  where H_Glava.ID = " & IDRačuna, False, Nothing)
                If GetSetting(myEXEname, "Param", "IspisiNazivStola", "0") = "1" Then
                    If Len(T.Rows(0)("NazivStola")) = 0 Then
                        ' Only the table number is padded, right-aligned in width-5 columns; at
                        ' width 40 the number 7 becomes 34 spaces then "7", after the label.
                        q += (My.Resources.Stol0 & T.Rows(0)("Stol").ToString().PadLeft(myPrinter.ZnakovaUredu - 5, " ")) + vbLf
                    Else
                        q += T.Rows(0)("NazivStola").ToString() + vbLf
                    End If
                Else
                    q += (My.Resources.Stol0 & T.Rows(0)("Stol").ToString().PadLeft(myPrinter.ZnakovaUredu - 5, " ")) + vbLf
                End If
            End If
            If GetSetting(myEXEname, "Param", "Loyality", "0") = "1" Then
                Dim UkupnoBodovaUE As Decimal = Nothing
                T = SelectResult("select LoyalityCard.NazivKorisnika, LoyalityCard.AdresaKorisnika, LoyalityCard.PTT, LoyalityCard.Grad,LoyalityCard.OIBKorisnika, LoyalityCard.VrijediDo, LoyalityCard.Napomena, LoyalityBodovi.UkupnoBodova, LoyalityCard.SkupljaBodove,LoyalityCard.RucniOdabir from LoyalityCard inner join H_Glava on LoyalityCard.Kartica = H_Glava.Loyalty left join LoyalityBodovi on LoyalityBodovi.Kartica = LoyalityCard.Kartica where H_Glava.ID = " & IDRačuna & " and H_Glava.MT = " & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                If T.Rows.Count > 0 Then
                    q += My.Resources.LOYALITY_KARTICA & vbLf
                    ' Values are padded to the full width, but PadRight never shortens them, so
                    ' longer names, addresses or cities overrun the line.
                    q += (T.Rows(0)("NazivKorisnika").ToString).PadRight(myPrinter.ZnakovaUredu, " ") & vbLf
                    If T.Rows(0)("RucniOdabir") = True Then
                        ' The padding applies to the formatted date only, to width-20, with the
                        ' label placed in front of it.
                        q += (My.Resources.KARTICA_VRIJEDI_DO & Format(T.Rows(0)("VrijediDo"), "dd.MM.yyyy").ToString.PadRight(myPrinter.ZnakovaUredu - 20, " ")) + vbLf
                    Else
                        q += (T.Rows(0)("AdresaKorisnika").ToString).PadRight(myPrinter.ZnakovaUredu, " ") & vbLf
                        q += (T.Rows(0)("PTT") & " " & T.Rows(0)("Grad")).ToString.PadRight(myPrinter.ZnakovaUredu, " ") & vbLf
                        q += (My.Resources.OIB1 & T.Rows(0)("OIBKorisnika").ToString.PadRight(myPrinter.ZnakovaUredu - 5, " ")) + vbLf
                        q += (My.Resources.KARTICA_VRIJEDI_DO & Format(T.Rows(0)("VrijediDo"), "dd.MM.yyyy").ToString.PadRight(myPrinter.ZnakovaUredu - 20, " ")) + vbLf
                    End If
                    If IsDBNull(T.Rows(0)("UkupnoBodova")) Then
                        UkupnoBodovaUE = 0
                    Else
                        UkupnoBodovaUE = T.Rows(0)("UkupnoBodova")
                    End If
                    If UkupnoBodovaUE > 0 And T.Rows(0)("SkupljaBodove") = True Then
                        ' Only the points value is padded, to width-27, after its label.
                        q += (My.Resources.UKUPNO_SAKUPLJENIH_BODOVA & T.Rows(0)("UkupnoBodova").ToString.PadRight(myPrinter.ZnakovaUredu - 27, " ")) + vbLf
                    End If
                End If
            End If

            ' Reservation ID and room come from the first query; they are right-aligned in
            ' width-13 and width-6 columns after their labels.
            q += (My.Resources.REZERVACIJA0 & IDRezervacije.ToString.PadLeft(myPrinter.ZnakovaUredu - 13, " ")) + vbLf
            q += (My.Resources.SOBA & sSoba.ToString.PadLeft(myPrinter.ZnakovaUredu - 6, " ")) + vbLf

            T = Nothing
            For i = 1 To myPrinter.ZnakovaUredu
                q &= "="
            Next
            q &= vbLf
            Return q
        Catch ex As Exception
            ' Any failure, including a missing bill row, discards the partly built text and
            ' returns an empty string with no message.
            Return ""
        End Try
    End Function

#End Region

End Module
