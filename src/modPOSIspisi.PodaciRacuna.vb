' Builds the header block of a raw-text POS receipt as one string of Chr(10)-terminated lines,
' sized to myPrinter.ZnakovaUredu columns. PodaciRačuna reads the receipt head from MprGlava when
' Zakljuceni is set and from RacuniG otherwise. It then appends sections in a fixed order:
' banners, number and date lines, linked storno receipt, operator and time, table or delivery
' data, loyalty or card data, driver, and a closing '=' rule. Registry settings read through
' GetSetting choose which lines appear and their wording. When raw printing is off, or when
' anything throws outside the inner Try, the result is an empty string.
Partial Module modPOSIspisi

    ''' <summary>
    ''' Returns the header text for receipt IDRačuna. Storno, Kopija and PansionskaPrehrana add
    ''' banners. IspisStola adds the table section. Dostava turns table numbers into delivery
    ''' numbers and enables the driver line. Zakljuceni makes every lookup use the MprGlava-side
    ''' tables instead of the RacuniG-side ones.
    ''' </summary>
    Function PodaciRačuna(ByVal IDRačuna As Long, Optional ByVal IspisStola As Boolean = False, Optional ByVal Storno As Boolean = False, Optional ByVal Kopija As Boolean = False, Optional ByVal Zakljuceni As Boolean = False, Optional ByVal Dostava As Boolean = False, Optional ByVal PansionskaPrehrana As Boolean = False, Optional naknadno_fakturiranje As Boolean = True) As String

        ' With RacuniRAWIspis set to "0", PodaciRačunaWIN produces the header and the caller gets
        ' an empty string, the same value a failure returns.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then

            PodaciRačunaWIN(IDRačuna, IspisStola, Storno, Kopija, Zakljuceni, Dostava, PansionskaPrehrana)
            PodaciRačuna = ""
            Exit Function

        End If

        Dim PodaciRačuna1 As String
        ' tblRačun first holds the full head row and is later overwritten by narrower queries
        ' (operator, time/table, loyalty, driver), so each column read must come from the query
        ' run just before it. tblMT is reused in the same way for the MT row, the Adresar row and
        ' the internal count.
        Dim tblRačun, tblMT As DataTable
        Dim Loy_iznos As Decimal
        Dim i As Integer
        Dim Odgoda As Integer
        Dim Grad, inter As String
        ' Adresa marks a customer receipt with BrojR1 set, and Kartica marks a customer receipt
        ' without it. Either flag switches to the multi-line header with delivery and due dates,
        ' and later drops the separate time from the operator line.
        Dim Adresa, Kartica As Boolean
        Dim Stornirani As DataTable

        PodaciRačuna1 = ""

        Try

            If Zakljuceni Then
                tblRačun = SelectResult("Select * from MprGlava WHERE ID=" & IDRačuna, False, Nothing)
            Else
                tblRačun = SelectResult("Select * from RacuniG WHERE ID=" & IDRačuna, False, Nothing)
            End If


            ' Storno wins over Kopija, so with both set only the storno banner prints. Each banner
            ' is followed by a rule of ZnakovaUredu '=' characters, e.g. 40 of them on a 40-column
            ' printer.
            If Storno = True Then
                PodaciRačuna1 = PodaciRačuna1 & POS_Sredina(My.Resources.S_T_O_R_N_O_R_A_Č_U_N_A, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)
                For i = 1 To myPrinter.ZnakovaUredu
                    PodaciRačuna1 = PodaciRačuna1 & "="
                Next
                PodaciRačuna1 = PodaciRačuna1 & Chr(10)
            ElseIf Kopija = True Then
                PodaciRačuna1 = PodaciRačuna1 & POS_Sredina(My.Resources.K_O_P_I_J_A_R_A_Č_U_N_A, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)
                For i = 1 To myPrinter.ZnakovaUredu
                    PodaciRačuna1 = PodaciRačuna1 & "="
                Next
                PodaciRačuna1 = PodaciRačuna1 & Chr(10)
            End If

            ' This banner is independent of the two above, so a storno or copy can carry both
            ' banners, with storno or copy printed first.
            If PansionskaPrehrana Then
                PodaciRačuna1 = PodaciRačuna1 & POS_Sredina(My.Resources.PANSIONSKA_PREHRANA, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)
                For i = 1 To myPrinter.ZnakovaUredu
                    PodaciRačuna1 = PodaciRačuna1 & "="
                Next
                PodaciRačuna1 = PodaciRačuna1 & Chr(10)
            End If

            Adresa = False
            Kartica = False
            Grad = ""
            Odgoda = 0
            tblMT = Nothing


            If tblRačun.Rows.Count > 0 Then
                ' Grad comes from the MT row for the MT setting (default "1") and stays empty if
                ' that row is missing. It only appears in the multi-line header.
                tblMT = SelectResult("Select PTT,Grad from MT where MT=" & GetSetting(myEXEname, "Param", "MT", "1"), False, Nothing)
                If tblMT.Rows.Count > 0 Then Grad = tblMT.Rows(0)("Grad")

                If tblRačun.Rows(0)("Kupac") <> 0 And tblRačun.Rows(0)("BrojR1") <> 0 Then
                    'ako je Račun Kupca i ima broj Predračuna ispis mu na računu broj računa kupca


                    Adresa = True
                    ' Odgoda is loaded only in the Adresa case, so the Kartica case keeps 0 and
                    ' its due date equals the receipt date. If the customer has no Adresar row,
                    ' Rows(0) throws and the outer Catch returns an empty string.
                    tblMT = SelectResult("Select Odgoda from Adresar where ID=" & tblRačun.Rows(0)("Kupac"), False, Nothing)

                    Odgoda = tblMT.Rows(0)("Odgoda")


                ElseIf tblRačun.Rows(0)("Kupac") <> 0 And tblRačun.Rows(0)("BrojR1") = 0 Then
                    'ako je Račun Kupca ali nema broj predračuna ispis netko iz kartice
                    Kartica = True

                End If
            End If


            ' An exception while building the number and date lines is reported through Poruka,
            ' and building continues with whatever was appended before it. One such exception is
            ' PadLeft or PadRight getting a negative width when ZnakovaUredu is small.
            Try

                If Not Adresa And Not Kartica Then
                    ' For a plain receipt the number is padded on the right to ZnakovaUredu - 17
                    ' and the date is right-aligned in 17 columns. With a width of 40 that is 23 +
                    ' 17 = 40 columns. A longer number is not cut, so the line then runs past the
                    ' width.
                    PodaciRačuna1 = PodaciRačuna1 & (My.Resources.Rn & tblRačun.Rows(0)("BrRacuna").ToString & "-" & FiskMTOznaka(tblRačun.Rows(0)("MT")).ToString & "-" & tblRačun.Rows(0)("Kasa").ToString).ToString _
                                            .PadRight(myPrinter.ZnakovaUredu - 17, " ") _
                                            & (My.Resources.Datum & Format(tblRačun.Rows(0)("DatumRacuna"), "dd.MM.yyyy")).ToString.PadLeft(17, " ") & Chr(10)
                Else
                    ' When IspisiSatBoldNaRacunu is "0", the time prints in normal weight and
                    ' full-width padding. Otherwise the time is wrapped in ESCBold/ESCUnBold and
                    ' padded to half the width.
                    If GetSetting(myEXEname, "Param", "IspisiSatBoldNaRacunu", "0") = "0" Then
                        ' A non-zero BrojFakture prints two lines after 13-character labels: the
                        ' invoice number with a fixed "-99999" suffix, and the receipt number.
                        ' With BrojFakture 0 only the receipt number line prints.
                        If tblRačun.Rows(0)("BrojFakture") <> 0 Then
                            PodaciRačuna1 = PodaciRačuna1 & "Broj fakture:" & (tblRačun.Rows(0)("BrojFakture") & "-" & FiskMTOznaka(tblRačun.Rows(0)("MT")) & "-99999").ToString _
                                            .PadLeft(myPrinter.ZnakovaUredu - 13, " ") _
                                            & Chr(10)
                            PodaciRačuna1 = PodaciRačuna1 & "Fisk.oznaka :" & (tblRačun.Rows(0)("BrRacuna").ToString & "-" & FiskMTOznaka(tblRačun.Rows(0)("MT")).ToString & "-" & tblRačun.Rows(0)("Kasa")).ToString _
                                             .PadLeft(myPrinter.ZnakovaUredu - 13, " ") _
                                             & Chr(10)
                        Else
                            PodaciRačuna1 = PodaciRačuna1 & My.Resources.Rn & tblRačun.Rows(0)("BrRacuna").ToString & "-" & FiskMTOznaka(tblRačun.Rows(0)("MT")).ToString & "-" & tblRačun.Rows(0)("Kasa").ToString & Chr(10)
                        End If

                        ' The date line right-aligns "Grad,dd.MM.yyyy" after the label. An empty
                        ' Grad still leaves the leading comma.
                        PodaciRačuna1 = PodaciRačuna1 & My.Resources.Datum & (Grad.ToString & "," & Format(tblRačun.Rows(0)("DatumRacuna"), "dd.MM.yyyy").ToString).ToString.PadLeft(myPrinter.ZnakovaUredu - 7, " ") & Chr(10)

                        ' Drzava "2" prints a literal "Ura: " label and leaves out the delivery
                        ' and due date lines. Any other value uses the resource labels and adds
                        ' both dates.
                        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            PodaciRačuna1 = PodaciRačuna1 & "Ura: " & tblRačun.Rows(0)("Sat").ToString.PadLeft(myPrinter.ZnakovaUredu - 5, " ") & Chr(10)
                        Else
                            PodaciRačuna1 = PodaciRačuna1 & My.Resources.Sat & tblRačun.Rows(0)("Sat").ToString.PadLeft(myPrinter.ZnakovaUredu - 5, " ") & Chr(10)
                            PodaciRačuna1 = PodaciRačuna1 & My.Resources.Datum_isporuke & Format(tblRačun.Rows(0)("DatumRacuna"), "dd.MM.yyyy").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & Chr(10)
                            ' The due date is DatumRacuna plus Odgoda days. For example, a receipt
                            ' dated the 1st with Odgoda 15 shows the 16th.
                            PodaciRačuna1 = PodaciRačuna1 & My.Resources.Datum_dospijeća & Format(tblRačun.Rows(0)("DatumRacuna").AddDays(Odgoda), "dd.MM.yyyy").ToString.PadLeft(myPrinter.ZnakovaUredu - 17, " ") & Chr(10)
                        End If

                    Else
                        PodaciRačuna1 = PodaciRačuna1 & My.Resources.Rn & tblRačun.Rows(0)("BrRacuna").ToString & "-" & FiskMTOznaka(tblRačun.Rows(0)("MT")).ToString & "-" & tblRačun.Rows(0)("Kasa").ToString & Chr(10)
                        PodaciRačuna1 = PodaciRačuna1 & My.Resources.Datum & (Grad.ToString & "," & Format(tblRačun.Rows(0)("DatumRacuna"), "dd.MM.yyyy").ToString).ToString.PadLeft(myPrinter.ZnakovaUredu - 7, " ") & Chr(10)

                        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            ' ZnakovaUredu / 2 is a floating-point division, implicitly converted
                            ' to Integer with round-half-to-even. A width of 41 gives 20.5 - 5 =
                            ' 15.5, which pads to 16, and a width of 42 also gives 16.
                            PodaciRačuna1 = PodaciRačuna1 & ESC2String(myPrinter.ESCBold) & "Ura: " & tblRačun.Rows(0)("Sat").ToString.PadLeft(myPrinter.ZnakovaUredu / 2 - 5, " ") & ESC2String(myPrinter.ESCUnBold) & Chr(10)
                        Else
                            PodaciRačuna1 = PodaciRačuna1 & ESC2String(myPrinter.ESCBold) & My.Resources.Sat & tblRačun.Rows(0)("Sat").ToString.PadLeft(myPrinter.ZnakovaUredu / 2 - 5, " ") & ESC2String(myPrinter.ESCUnBold) & Chr(10)
                            PodaciRačuna1 = PodaciRačuna1 & My.Resources.Datum_isporuke & Format(tblRačun.Rows(0)("DatumRacuna"), "dd.MM.yyyy").ToString.PadLeft(myPrinter.ZnakovaUredu - 16, " ") & Chr(10)
                            PodaciRačuna1 = PodaciRačuna1 & My.Resources.Datum_dospijeća & Format(tblRačun.Rows(0)("DatumRacuna").AddDays(Odgoda), "dd.MM.yyyy").ToString.PadLeft(myPrinter.ZnakovaUredu - 17, " ") & Chr(10)
                        End If
                    End If
                End If

            Catch ex As Exception
                Poruka(My.Resources.MAX_BROJ_ZNAKOVA_U_REDU_NIJE_P)
            End Try

            ' The linked receipt is searched first in RacuniG by IDOrg, then in MPRGlava by ID; if
            ' neither matches, no link lines print. If the head query found no row, Rows(0) throws
            ' here and the function returns an empty string.
            If tblRačun.Rows(0)("StornoVezaID") <> 0 Then
                Stornirani = Nothing

                Stornirani = SelectResult("Select BrRacuna,MT,Kasa,Datum,DatumRacuna from RacuniG where IDOrg = " & tblRačun.Rows(0)("StornoVezaID"), False, Nothing)
                If Stornirani.Rows.Count = 0 Then
                    Stornirani = SelectResult("Select BrRacuna,MT,Kasa,Datum,DatumRacuna from MPRGlava where ID = " & tblRačun.Rows(0)("StornoVezaID"), False, Nothing)
                End If
                If Stornirani.Rows.Count > 0 Then
                    PodaciRačuna1 = PodaciRačuna1 & My.Resources.Veza_Rn & Stornirani.Rows(0)("BrRacuna") & "-" & FiskMTOznaka(Stornirani.Rows(0)("MT")) & "-" & Stornirani.Rows(0)("Kasa") & Chr(10)
                    ' The linked receipt shows its number, its Datum as a full timestamp and its
                    ' DatumRacuna as a date only.
                    PodaciRačuna1 = PodaciRačuna1 & My.Resources.Fiskalni_datum0 & Format(Stornirani.Rows(0)("Datum"), "dd.MM.yyyy HH:mm:ss") & Chr(10)
                    PodaciRačuna1 = PodaciRačuna1 & My.Resources.Datum_ispisa1 & Format(Stornirani.Rows(0)("DatumRacuna"), "dd.MM.yyyy") & Chr(10)
                End If
            End If

            inter = ""
            ' The internal number counts receipts with the same Operater, MT, Kasa and Godina
            ' (and, for closed receipts, the same Z) whose BrRacuna is not above this one. That
            ' makes it this receipt's position in the operator's sequence, e.g. the operator's
            ' third receipt gives 3. inter stays empty when the setting is off, which later
            ' suppresses the internal-number line.
            If (GetSetting(myEXEname, "Param", "IspisInternogBrRacuna", "0") = "1") Then
                tblMT = Nothing
                If (Zakljuceni) Then
                    tblMT = SelectResult(" Select count(ID) as IntBroj from MPRGlava " & " where Operater = " & tblRačun.Rows(0)("Operater") & " and MT = " & tblRačun.Rows(0)("MT") & " and Kasa = " & tblRačun.Rows(0)("Kasa") & " and Godina = " & tblRačun.Rows(0)("Godina") & " and Z = " & tblRačun.Rows(0)("Z") & " and BrRacuna <= " & tblRačun.Rows(0)("BrRacuna"), False, Nothing)
                Else
                    tblMT = SelectResult(" Select count(ID) as IntBroj from RacuniG " & " where Operater = " & tblRačun.Rows(0)("Operater") & " and MT = " & tblRačun.Rows(0)("MT") & " and Kasa = " & tblRačun.Rows(0)("Kasa") & " and Godina = " & tblRačun.Rows(0)("Godina") & " and BrRacuna <= " & tblRačun.Rows(0)("BrRacuna"), False, Nothing)
                End If


                If tblMT.Rows.Count > 0 Then
                    ' A count of 0 is shown as 1, so inter is never "0".
                    inter = CStr(IIf(tblMT.Rows(0)("IntBroj") = 0, 1, tblMT.Rows(0)("IntBroj")))
                End If
            End If

            ' In fiscal mode the operator name and BrojDozvole come from Operateri through a LEFT
            ' JOIN. A receipt whose operator row is missing gets a DBNull name, which ToString
            ' prints as empty text.
            If myFiskalizirano Then

                If Zakljuceni Then
                    tblRačun = SelectResult(" SELECT Operateri.ImeOperatera,Operateri.BrojDozvole " & " FROM MprGlava LEFT JOIN " & " Operateri ON MprGlava.Operater = Operateri.ID " & " where MprGlava.ID = " & IDRačuna, False, Nothing)
                Else
                    tblRačun = SelectResult(" SELECT Operateri.ImeOperatera,Operateri.BrojDozvole " & " FROM RacuniG LEFT JOIN " & " Operateri ON RacuniG.Operater = Operateri.ID " & " where RacuniG.ID = " & IDRačuna, False, Nothing)
                End If


                ' In the normal-weight layout the name is padded to ZnakovaUredu - 8 with no line
                ' break, leaving 8 columns for the HH:mm:ss time appended below. With width 40
                ' that is 32 + 8 columns. The bold layout puts name and BrojDozvole on their own
                ' lines, cut to the width with Mid.
                If GetSetting(myEXEname, "Param", "IspisiSatBoldNaRacunu", "0") = "0" Then
                    PodaciRačuna1 = PodaciRačuna1 & tblRačun.Rows(0)("ImeOperatera").ToString.PadRight(myPrinter.ZnakovaUredu - 8)
                    If tblRačun.Rows(0)("BrojDozvole") <> "" Then
                        PodaciRačuna1 = PodaciRačuna1 & tblRačun.Rows(0)("BrojDozvole").ToString.PadRight(myPrinter.ZnakovaUredu - 8)
                    End If
                Else
                    PodaciRačuna1 = PodaciRačuna1 & Mid(tblRačun.Rows(0)("ImeOperatera").ToString, 1, myPrinter.ZnakovaUredu) & Chr(10)
                    If tblRačun.Rows(0)("BrojDozvole") <> "" Then
                        PodaciRačuna1 = PodaciRačuna1 & Mid(tblRačun.Rows(0)("BrojDozvole").ToString, 1, myPrinter.ZnakovaUredu) & Chr(10)
                    End If
                End If

                If Zakljuceni Then
                    ' Sat and Stol are read again because tblRačun now holds only the operator
                    ' columns.
                    tblRačun = SelectResult(" SELECT MprGlava.Sat, MprGlava.Stol " & " FROM MprGlava " & " where MprGlava.ID = " & IDRačuna, False, Nothing)
                Else
                    tblRačun = SelectResult(" SELECT RacuniG.Sat, RacuniG.Stol " & " FROM RacuniG " & " where RacuniG.ID = " & IDRačuna, False, Nothing)
                End If

                ' For Adresa or Kartica receipts the time already appeared in the header, so a
                ' line break alone closes the operator line.
                If Not Adresa And Not Kartica Then
                    If GetSetting(myEXEname, "Param", "IspisiSatBoldNaRacunu", "0") = "0" Then
                        ' Convert.ToDateTime accepts Sat whether it is stored as a date or as
                        ' text. Only the time part is printed.
                        PodaciRačuna1 = PodaciRačuna1 & Format(Convert.ToDateTime(tblRačun.Rows(0)("Sat")), "HH:mm:ss") & Chr(10)

                    ElseIf GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        PodaciRačuna1 = PodaciRačuna1 & ESC2String(myPrinter.ESCBold) & "Ura: " & tblRačun.Rows(0)("Sat").ToString.PadLeft(myPrinter.ZnakovaUredu / 2 - 5, " ") & ESC2String(myPrinter.ESCUnBold) & Chr(10)

                    Else
                        PodaciRačuna1 = PodaciRačuna1 & ESC2String(myPrinter.ESCBold) & My.Resources.Sat & tblRačun.Rows(0)("Sat").ToString.PadLeft(myPrinter.ZnakovaUredu / 2 - 5, " ") & ESC2String(myPrinter.ESCUnBold) & Chr(10)
                    End If
                Else
                    PodaciRačuna1 = PodaciRačuna1 & Chr(10)
                End If

            Else


                ' Outside fiscal mode the name prints here only when BlagajnikNaRacunu is "1" and
                ' internal numbering is off. With internal numbering on, the name appears on the
                ' internal-number line further down. Otherwise ZnakovaUredu - 8 spaces keep the
                ' time in the same right-hand columns.
                If GetSetting(myEXEname, "Param", "BlagajnikNaRacunu", "1") = "1" And GetSetting(myEXEname, "Param", "IspisInternogBrRacuna", "0") = "0" Then
                    If Zakljuceni Then
                        tblRačun = SelectResult(" SELECT Operateri.ImeOperatera " & " FROM MprGlava LEFT JOIN " & " Operateri ON MprGlava.Operater = Operateri.ID " & " where MprGlava.ID = " & IDRačuna, False, Nothing)
                    Else
                        tblRačun = SelectResult(" SELECT Operateri.ImeOperatera " & " FROM RacuniG LEFT JOIN " & " Operateri ON RacuniG.Operater = Operateri.ID " & " where RacuniG.ID = " & IDRačuna, False, Nothing)
                    End If
                    PodaciRačuna1 = PodaciRačuna1 & tblRačun.Rows(0)("ImeOperatera").ToString.PadRight(myPrinter.ZnakovaUredu - 8)
                Else
                    PodaciRačuna1 = PodaciRačuna1 & "".ToString.PadLeft(myPrinter.ZnakovaUredu - 8)
                End If

                If GetSetting(myEXEname, "Param", "SatNaRacunu", "1") = "1" Then
                    If Zakljuceni Then
                        tblRačun = SelectResult(" SELECT MprGlava.Sat, MprGlava.Stol " & " FROM MprGlava " & " where MprGlava.ID = " & IDRačuna, False, Nothing)
                    Else
                        tblRačun = SelectResult(" SELECT RacuniG.Sat, RacuniG.Stol " & " FROM RacuniG " & " where RacuniG.ID = " & IDRačuna, False, Nothing)
                    End If
                    PodaciRačuna1 = PodaciRačuna1 & Format(Convert.ToDateTime(tblRačun.Rows(0)("Sat")), "HH:mm:ss") & Chr(10)
                Else
                    ' With SatNaRacunu off, eight spaces take the place of the time so the line
                    ' still ends at the same width.
                    PodaciRačuna1 = PodaciRačuna1 & "".ToString.PadLeft(8, " ") & Chr(10)
                End If

            End If


            'MIZE
            If IspisStola Then

                If Zakljuceni Then
                    ' The table section re-reads Sat, Stol and NazivStola from the head table
                    ' chosen by Zakljuceni.
                    tblRačun = SelectResult(" SELECT MprGlava.Sat, MprGlava.Stol, MPRGlava.NazivStola " & " FROM MprGlava " & " where MprGlava.ID = " & IDRačuna, False, Nothing)
                Else
                    tblRačun = SelectResult(" SELECT RacuniG.Sat, RacuniG.Stol, RacuniG.NazivStola " & " FROM RacuniG " & " where RacuniG.ID = " & IDRačuna, False, Nothing)
                End If


                ' With IspisiNazivStola "1", an empty NazivStola prints only the table or delivery
                ' line. A non-empty one adds a '=' rule and then content chosen by its first
                ' character.
                If GetSetting(myEXEname, "Param", "IspisiNazivStola", "0") = "1" Then
                    If Len(tblRačun.Rows(0)("NazivStola")) = 0 Then
                        If Dostava Then
                            ' Delivery receipts store Stol offset by 100000, so the printed number
                            ' is Stol - 100000; e.g. Stol 100023 prints 23.
                            PodaciRačuna1 = PodaciRačuna1 & My.Resources.Dostava1 & (tblRačun.Rows(0)("Stol") - 100000).ToString.PadLeft(myPrinter.ZnakovaUredu - 8, " ") & Chr(10)
                        Else
                            ' IIf evaluates all its arguments, so StoloviNazivNaziv is called for
                            ' both the test and the true part whichever is used. Non-empty text
                            ' from it follows the TekstNaFormiStol label (default Stol0) unpadded.
                            ' Otherwise the raw Stol number is right-aligned in ZnakovaUredu - 5
                            ' columns.
                            PodaciRačuna1 = PodaciRačuna1 & IIf(StoloviNazivNaziv(tblRačun.Rows(0)("Stol")) <> "", GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) & StoloviNazivNaziv(tblRačun.Rows(0)("Stol")), GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) & tblRačun.Rows(0)("Stol").ToString.PadLeft(myPrinter.ZnakovaUredu - 5, " ")) & Chr(10)
                        End If
                    Else
                        If Dostava Then
                            PodaciRačuna1 = PodaciRačuna1 & My.Resources.Dostava1 & (tblRačun.Rows(0)("Stol") - 100000).ToString.PadLeft(myPrinter.ZnakovaUredu - 8, " ") & Chr(10)
                        Else
                            PodaciRačuna1 = PodaciRačuna1 & IIf(StoloviNazivNaziv(tblRačun.Rows(0)("Stol")) <> "", GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) & StoloviNazivNaziv(tblRačun.Rows(0)("Stol")), GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) & tblRačun.Rows(0)("Stol").ToString.PadLeft(myPrinter.ZnakovaUredu - 5, " ")) & Chr(10)
                        End If

                        For i = 1 To myPrinter.ZnakovaUredu
                            PodaciRačuna1 = PodaciRačuna1 & "="
                        Next
                        PodaciRačuna1 = PodaciRačuna1 & Chr(10)

                        ' A NazivStola starting with "ß" carries an AdresarEvidencijski ID after
                        ' that character, looked up within the current MT. A match prints a label
                        ' (Stranka for Drzava "2", Kupac otherwise), then the name in bold, the
                        ' address, PTT and city, and PB, each through POS_Sredina.
                        If Left(tblRačun.Rows(0)("NazivStola"), 1) = "ß" Then
                            tblMT = Nothing
                            tblMT = SelectResult("Select PB,Naziv,Adresa,PTT,Grad from AdresarEvidencijski where MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and ID=" & Mid(tblRačun.Rows(0)("NazivStola"), 2), False, Nothing)
                            If tblMT.Rows.Count > 0 Then
                                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                                    PodaciRačuna1 = PodaciRačuna1 & My.Resources.Stranka & Chr(10)
                                Else
                                    PodaciRačuna1 = PodaciRačuna1 & My.Resources.Kupac & Chr(10)
                                End If
                                PodaciRačuna1 = PodaciRačuna1 & ESC2String(myPrinter.ESCBold) & POS_Sredina(tblMT.Rows(0)("Naziv").ToString, True, myPrinter.ZnakovaUredu, False, False) & ESC2String(myPrinter.ESCUnBold) & Chr(10)
                                PodaciRačuna1 = PodaciRačuna1 & POS_Sredina(tblMT.Rows(0)("Adresa").ToString, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)
                                PodaciRačuna1 = PodaciRačuna1 & POS_Sredina(tblMT.Rows(0)("PTT").ToString & " " & tblMT.Rows(0)("Grad").ToString, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)
                                PodaciRačuna1 = PodaciRačuna1 & POS_Sredina(tblMT.Rows(0)("PB").ToString, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)

                            End If
                        ElseIf Left(tblRačun.Rows(0)("NazivStola"), 1) = "¤" Then
                            ' A NazivStola starting with "¤" carries "ID,ID2" after that
                            ' character. For example, "¤15,2" selects AdresarDostavaDodatno ID 15,
                            ' ID2 2, restricted to the current MT and BrKase.
                            Dim podaci() As Object = New Object(1) {}
                            ' Split replaces the two-element array created above. A value without
                            ' a comma has no podaci(1), so building the query throws and the
                            ' function returns an empty string.
                            podaci = Split(Mid(tblRačun.Rows(0)("NazivStola"), 2), ",")
                            Dim dostSql As DataTable = Nothing
                            dostSql = SelectResult("Select AdresarDostava.BrojTelefona,AdresarDostavaDodatno.Naziv, AdresarDostavaDodatno.Adresa, AdresarDostavaDodatno.Grad, AdresarDostavaDodatno.KontaktOsoba,AdresarDostavaDodatno.OIB, AdresarDostavaDodatno.Email,AdresarDostavaDodatno.Odjel,AdresarDostavaDodatno.Kat, AdresarDostavaDodatno.Napomena1,AdresarDostavaDodatno.Napomena2 from AdresarDostavaDodatno inner join AdresarDostava on AdresarDostava.ID=AdresarDostavaDodatno.ID" & " where AdresarDostava.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostava.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and AdresarDostavaDodatno.ID=" & podaci(0) & " and AdresarDostavaDodatno.ID2=" & podaci(1), False, Nothing)
                            If dostSql.Rows.Count > 0 Then
                                PodaciRačuna1 = PodaciRačuna1 & My.Resources.Adresa_dostave & Chr(10)
                                ' Each delivery field gets its own line only when its length is
                                ' above zero, so blank fields leave no empty lines.
                                If Len(dostSql.Rows(0)("BrojTelefona")) > 0 Then
                                    PodaciRačuna1 = PodaciRačuna1 & POS_Sredina(dostSql.Rows(0)("BrojTelefona").ToString, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)
                                End If
                                If Len(dostSql.Rows(0)("Naziv")) > 0 Then
                                    PodaciRačuna1 = PodaciRačuna1 & POS_Sredina(dostSql.Rows(0)("Naziv").ToString, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)
                                End If
                                If Len(dostSql.Rows(0)("Adresa")) > 0 Then
                                    PodaciRačuna1 = PodaciRačuna1 & POS_Sredina(dostSql.Rows(0)("Adresa").ToString, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)
                                End If
                                If Len(dostSql.Rows(0)("Grad")) > 0 Then
                                    PodaciRačuna1 = PodaciRačuna1 & POS_Sredina(dostSql.Rows(0)("Grad").ToString, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)
                                End If
                                If Len(dostSql.Rows(0)("KontaktOsoba")) > 0 Then
                                    PodaciRačuna1 = PodaciRačuna1 & POS_Sredina(dostSql.Rows(0)("KontaktOsoba").ToString, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)
                                End If
                                If Len(dostSql.Rows(0)("OIB")) > 0 Then
                                    PodaciRačuna1 = PodaciRačuna1 & POS_Sredina(dostSql.Rows(0)("OIB").ToString, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)
                                End If
                                If Len(dostSql.Rows(0)("Email")) > 0 Then
                                    PodaciRačuna1 = PodaciRačuna1 & POS_Sredina(dostSql.Rows(0)("Email").ToString, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)
                                End If
                                If Len(dostSql.Rows(0)("Odjel")) > 0 Then
                                    PodaciRačuna1 = PodaciRačuna1 & POS_Sredina(dostSql.Rows(0)("Odjel").ToString, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)
                                End If
                                If Len(dostSql.Rows(0)("Kat")) > 0 Then
                                    PodaciRačuna1 = PodaciRačuna1 & POS_Sredina(dostSql.Rows(0)("Kat").ToString, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)
                                End If
                                If Len(dostSql.Rows(0)("Napomena1")) > 0 Then
                                    PodaciRačuna1 = PodaciRačuna1 & POS_Sredina(dostSql.Rows(0)("Napomena1").ToString, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)
                                End If
                                If Len(dostSql.Rows(0)("Napomena2")) > 0 Then
                                    PodaciRačuna1 = PodaciRačuna1 & POS_Sredina(dostSql.Rows(0)("Napomena2").ToString, False, myPrinter.ZnakovaUredu, False, False) & Chr(10)
                                End If

                            End If
                        Else
                            ' Any other NazivStola is printed verbatim on its own line.
                            PodaciRačuna1 = PodaciRačuna1 & tblRačun.Rows(0)("NazivStola").ToString & Chr(10)
                        End If

                    End If

                Else
                    ' Without IspisiNazivStola, delivery receipts use the same 100000 offset.
                    ' Drzava "2" prints a fixed "Miza:" label with the number right-aligned in
                    ' ZnakovaUredu - 5 columns; other values use the StoloviNazivNaziv /
                    ' TekstNaFormiStol rule.
                    If Dostava Then
                        PodaciRačuna1 = PodaciRačuna1 & My.Resources.Dostava1 & (tblRačun.Rows(0)("Stol") - 100000).ToString.PadLeft(myPrinter.ZnakovaUredu - 8, " ") & Chr(10)
                    Else
                        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            PodaciRačuna1 = PodaciRačuna1 & "Miza:" & tblRačun.Rows(0)("Stol").ToString.PadLeft(myPrinter.ZnakovaUredu - 5, " ") & Chr(10)
                        Else
                            PodaciRačuna1 = PodaciRačuna1 & IIf(StoloviNazivNaziv(tblRačun.Rows(0)("Stol")) <> "", GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) & StoloviNazivNaziv(tblRačun.Rows(0)("Stol")), GetSetting(myEXEname, "Param", "TekstNaFormiStol", My.Resources.Stol0) & tblRačun.Rows(0)("Stol").ToString.PadLeft(myPrinter.ZnakovaUredu - 5, " ")) & Chr(10)
                        End If

                    End If
                End If
            End If

            If Not myFiskalizirano Then
                ' This bold line shows the operator name cut to 16 characters and padded to
                ' ZnakovaUredu / 2 - 8, then a space, then inter right-aligned in ZnakovaUredu / 2
                ' - 14. With width 40 these are 12 and 6 columns, and a name longer than 12
                ' characters is not shortened further.
                If (GetSetting(myEXEname, "Param", "IspisInternogBrRacuna", "0") = "1" And inter <> "") Then
                    If Zakljuceni Then
                        tblRačun = SelectResult(" SELECT Operateri.ImeOperatera " & " FROM MprGlava LEFT JOIN " & " Operateri ON MprGlava.Operater = Operateri.ID " & " where MprGlava.ID = " & IDRačuna, False, Nothing)
                    Else
                        tblRačun = SelectResult(" SELECT Operateri.ImeOperatera " & " FROM RacuniG LEFT JOIN " & " Operateri ON RacuniG.Operater = Operateri.ID " & " where RacuniG.ID = " & IDRačuna, False, Nothing)
                    End If
                    PodaciRačuna1 = PodaciRačuna1 & ESC2String(myPrinter.ESCBold) & Mid(tblRačun.Rows(0)("ImeOperatera"), 1, 16).ToString.PadRight(myPrinter.ZnakovaUredu / 2 - 8, " ") & " " & inter.ToString.PadLeft(myPrinter.ZnakovaUredu / 2 - 14, " ") & ESC2String(myPrinter.ESCUnBold) & Chr(10)

                End If
            End If
            ' With Loyality "1" the card comes from the Loyalty column of the head row. This query
            ' filters on the MT setting with default "0", where other queries use "1". The LEFT
            ' JOIN to LoyalityBodovi leaves UkupnoBodova as DBNull when there is no points row,
            ' and that is read as 0.
            If GetSetting(myEXEname, "Param", "Loyality", "0") = "1" Then
                Loy_iznos = 0


                If Zakljuceni Then
                    tblRačun = SelectResult("select LoyalityCard.NazivKorisnika, LoyalityCard.AdresaKorisnika, LoyalityCard.PTT, LoyalityCard.Grad,LoyalityCard.OIBKorisnika, LoyalityCard.VrijediDo, LoyalityCard.Napomena, LoyalityBodovi.UkupnoBodova, LoyalityCard.SkupljaBodove,LoyalityCard.RucniOdabir from LoyalityCard inner join MPRGlava on LoyalityCard.Kartica = MPRGlava.Loyalty left join LoyalityBodovi on LoyalityBodovi.Kartica = LoyalityCard.Kartica where MPRGlava.ID = " & IDRačuna & " and MPRGlava.MT = " & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                Else
                    tblRačun = SelectResult("select LoyalityCard.NazivKorisnika, LoyalityCard.AdresaKorisnika, LoyalityCard.PTT, LoyalityCard.Grad,LoyalityCard.OIBKorisnika, LoyalityCard.VrijediDo, LoyalityCard.Napomena, LoyalityBodovi.UkupnoBodova, LoyalityCard.SkupljaBodove,LoyalityCard.RucniOdabir from LoyalityCard inner join RacuniG on LoyalityCard.Kartica = RacuniG.Loyalty left join LoyalityBodovi on LoyalityBodovi.Kartica = LoyalityCard.Kartica where RacuniG.ID = " & IDRačuna & " and RacuniG.MT = " & GetSetting(myEXEname, "Param", "MT", "0"), False, Nothing)
                End If

                If tblRačun.Rows.Count > 0 Then
                    PodaciRačuna1 = PodaciRačuna1 & My.Resources.LOYALITY_KARTICA & Chr(10)
                    PodaciRačuna1 = PodaciRačuna1 & tblRačun.Rows(0)("NazivKorisnika").ToString.PadRight(myPrinter.ZnakovaUredu, " ") & Chr(10)
                    ' A RucniOdabir card prints only the holder name and expiry date. Other cards
                    ' also print address, PTT and city, and the tax ID with a label chosen by
                    ' Drzava.
                    If tblRačun.Rows(0)("RucniOdabir") = True Then
                        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            PodaciRačuna1 = PodaciRačuna1 & "KARTICA VELJA DO:   " & Format(tblRačun.Rows(0)("VrijediDo"), "dd.MM.yyyy").ToString.PadRight(myPrinter.ZnakovaUredu - 20, " ") & Chr(10)
                        Else
                            PodaciRačuna1 = PodaciRačuna1 & My.Resources.KARTICA_VRIJEDI_DO & Format(tblRačun.Rows(0)("VrijediDo"), "dd.MM.yyyy").ToString.PadRight(myPrinter.ZnakovaUredu - 20, " ") & Chr(10)
                        End If
                    Else
                        PodaciRačuna1 = PodaciRačuna1 & tblRačun.Rows(0)("AdresaKorisnika").ToString.PadRight(myPrinter.ZnakovaUredu, " ") & Chr(10)
                        PodaciRačuna1 = PodaciRačuna1 & (tblRačun.Rows(0)("PTT") & " " & tblRačun.Rows(0)("Grad")).ToString.PadRight(myPrinter.ZnakovaUredu, " ") & Chr(10)
                        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            PodaciRačuna1 = PodaciRačuna1 & "DDV ID: " & tblRačun.Rows(0)("OIBKorisnika").ToString.PadRight(myPrinter.ZnakovaUredu - 8, " ") & Chr(10)
                            PodaciRačuna1 = PodaciRačuna1 & "KARTICA VELJA DO:   " & Format(tblRačun.Rows(0)("VrijediDo"), "dd.MM.yyyy").ToString.PadRight(myPrinter.ZnakovaUredu - 20, " ") & Chr(10)
                        Else
                            PodaciRačuna1 = PodaciRačuna1 & My.Resources.OIB1 & tblRačun.Rows(0)("OIBKorisnika").ToString.PadRight(myPrinter.ZnakovaUredu - 5, " ") & Chr(10)
                            PodaciRačuna1 = PodaciRačuna1 & My.Resources.KARTICA_VRIJEDI_DO & Format(tblRačun.Rows(0)("VrijediDo"), "dd.MM.yyyy").ToString.PadRight(myPrinter.ZnakovaUredu - 20, " ") & Chr(10)
                        End If
                    End If
                    If IsDBNull(tblRačun.Rows(0)("UkupnoBodova")) Then
                        Loy_iznos = 0
                    Else
                        Loy_iznos = tblRačun.Rows(0)("UkupnoBodova")
                    End If
                    ' Points print only when the total is above zero and SkupljaBodove is set on
                    ' the card.
                    If Loy_iznos > 0 And tblRačun.Rows(0)("SkupljaBodove") = True Then
                        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            PodaciRačuna1 = PodaciRačuna1 & "SKUPAJ TOČKIH:             " & tblRačun.Rows(0)("UkupnoBodova").ToString.PadRight(myPrinter.ZnakovaUredu - 27, " ") & Chr(10)
                        Else
                            PodaciRačuna1 = PodaciRačuna1 & My.Resources.UKUPNO_SAKUPLJENIH_BODOVA & tblRačun.Rows(0)("UkupnoBodova").ToString.PadRight(myPrinter.ZnakovaUredu - 27, " ") & Chr(10)
                        End If
                    End If
                End If
            Else
                ' With Loyality off and Cent "1", the card is found through the payments table
                ' (MPRPlacanja or RacuniP) whose Sifra matches it. Only the name and expiry date
                ' print.
                If GetSetting(myEXEname, "Param", "Cent", "0") = "1" Then
                    If Zakljuceni Then
                        tblRačun = SelectResult("select LoyalityCard.NazivKorisnika, LoyalityCard.AdresaKorisnika, LoyalityCard.PTT, LoyalityCard.Grad,LoyalityCard.OIBKorisnika, LoyalityCard.VrijediDo, LoyalityCard.Napomena from LoyalityCard inner join MPRPlacanja on LoyalityCard.Kartica = MPRPlacanja.Sifra where MPRPlacanja.ID = " & IDRačuna, False, Nothing)
                    Else
                        tblRačun = SelectResult("select LoyalityCard.NazivKorisnika, LoyalityCard.AdresaKorisnika, LoyalityCard.PTT, LoyalityCard.Grad,LoyalityCard.OIBKorisnika, LoyalityCard.VrijediDo, LoyalityCard.Napomena from LoyalityCard inner join RacuniP on LoyalityCard.Kartica = RacuniP.Sifra where RacuniP.ID = " & IDRačuna, False, Nothing)
                    End If
                    If tblRačun.Rows.Count > 0 Then
                        PodaciRačuna1 = PodaciRačuna1 & My.Resources.KARTICA0 & Chr(10)
                        PodaciRačuna1 = PodaciRačuna1 & tblRačun.Rows(0)("NazivKorisnika").ToString.PadRight(myPrinter.ZnakovaUredu, " ") & Chr(10)
                        If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                            PodaciRačuna1 = PodaciRačuna1 & "KARTICA VELJA DO:   " & Format(tblRačun.Rows(0)("VrijediDo"), "dd.MM.yyyy").ToString.PadRight(myPrinter.ZnakovaUredu - 20, " ") & Chr(10)
                        Else
                            PodaciRačuna1 = PodaciRačuna1 & My.Resources.KARTICA_VRIJEDI_DO & Format(tblRačun.Rows(0)("VrijediDo"), "dd.MM.yyyy").ToString.PadRight(myPrinter.ZnakovaUredu - 20, " ") & Chr(10)
                        End If
                    End If
                End If
            End If
            ' This RepkaKartice block runs whenever Cent is "0", regardless of Loyality, so a
            ' receipt can carry both a loyalty block and this card block. It always joins RacuniP,
            ' even for Zakljuceni receipts.
            If GetSetting(myEXEname, "Param", "Cent", "0") = "0" Then
                tblRačun = SelectResult(" Select RepkaKartice.Ime, RepkaKartice.VrijediDo " & " from RepkaKartice " & " inner join RacuniP on RepkaKartice.Sifra = RacuniP.Sifra " & " where RacuniP.ID = " & IDRačuna, False, Nothing)
                If tblRačun.Rows.Count > 0 Then
                    PodaciRačuna1 = PodaciRačuna1 & My.Resources.KARTICA0 & Chr(10)
                    PodaciRačuna1 = PodaciRačuna1 & tblRačun.Rows(0)("Ime").ToString.PadRight(myPrinter.ZnakovaUredu, " ") & Chr(10)
                    If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                        PodaciRačuna1 = PodaciRačuna1 & "KARTICA VELJA DO:   " & Format(tblRačun.Rows(0)("VrijediDo"), "dd.MM.yyyy").ToString.PadRight(myPrinter.ZnakovaUredu - 20, " ") & Chr(10)
                    Else
                        PodaciRačuna1 = PodaciRačuna1 & My.Resources.KARTICA_VRIJEDI_DO & Format(tblRačun.Rows(0)("VrijediDo"), "dd.MM.yyyy").ToString.PadRight(myPrinter.ZnakovaUredu - 20, " ") & Chr(10)
                    End If
                End If
            End If

            ' The driver line needs both DostavljacNaRacunu "1" and Dostava. Through the LEFT
            ' JOIN, a missing driver prints as an empty name right-aligned after the label.
            If GetSetting(myEXEname, "Param", "DostavljacNaRacunu", "0") = "1" And Dostava Then

                If Zakljuceni Then
                    tblRačun = SelectResult(" SELECT Dostavljaci.Ime " & " FROM MprGlava LEFT JOIN " & " Dostavljaci ON MprGlava.Dostavljac = Dostavljaci.ID " & " where MprGlava.ID = " & IDRačuna, False, Nothing)
                Else
                    tblRačun = SelectResult(" SELECT Dostavljaci.Ime " & " FROM RacuniG LEFT JOIN " & " Dostavljaci ON RacuniG.Dostavljac = Dostavljaci.ID " & " where RacuniG.ID = " & IDRačuna, False, Nothing)
                End If


                PodaciRačuna1 = PodaciRačuna1 & My.Resources.Dostavljač & tblRačun.Rows(0)("Ime").ToString.PadLeft(myPrinter.ZnakovaUredu - 12, " ") & Chr(10)
            End If


            tblRačun = Nothing

            ' The header always ends with a full-width '=' rule and a line break, so the caller
            ' can append item lines directly.
            For i = 1 To myPrinter.ZnakovaUredu
                PodaciRačuna1 = PodaciRačuna1 & "="
            Next
            PodaciRačuna1 = PodaciRačuna1 & Chr(10)

            ' The result is returned only once the string is fully built. An exception anywhere
            ' outside the inner Try discards the collected text and yields an empty string.
            PodaciRačuna = PodaciRačuna1

        Catch ex As Exception
            PodaciRačuna = ""
        End Try
    End Function

End Module
