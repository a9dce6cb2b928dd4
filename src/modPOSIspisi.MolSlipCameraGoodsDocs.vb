' Builds three kinds of printouts as fixed-width text: a card charge slip from an authorization
' response, a receipt text file exported to a folder, and printouts of goods documents (receipt,
' return, write-off) read from the database. The slip and goods-document paths size every line to
' `myPrinter.ZnakovaUredu`, centre lines with `POS_Sredina`, close with `KrajIspisa` and hand the
' finished text to `POSIspis`. The receipt export uses a fixed 40-column layout instead and writes
' straight to a file. A registry setting decides whether goods documents go to the Windows
' printout or to this raw text path.
Partial Module modPOSIspisi

#Region "MOL CARD"
    ''' <summary>
    ''' Lays out the slip line by line, with each row padded so that it spans exactly the printer's
    ''' width when the values are short enough. `PadLeft` never truncates, so a longer value pushes
    ''' that row past the right margin.
    ''' </summary>
    Public Sub IspisSlipaZaMOL_Karticu(ByRef MOL_Odgovor As MolDLL.WebReference.TransactionResponse, Optional ByVal tip_transakcije As String = "PRODAJA/SALE")
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "1" Then
        Else
        End If
        Dim ISPIS As String = ""
        ISPIS = ISPIS & Chr(10)

        ' This dash rule matches the printer's characters per line, so it spans the paper whatever
        ' the printer width.
        For i = 1 To myPrinter.ZnakovaUredu
            ISPIS = ISPIS & "-"
        Next


        ISPIS = ISPIS & Chr(10)
        ISPIS = ISPIS & "KARTICNO TERECENJE" & Chr(10)

        For i = 1 To myPrinter.ZnakovaUredu
            ISPIS = ISPIS & "-"
        Next


        ISPIS = ISPIS & POS_Sredina("PRIMJER GORIVA d.o.o.", False, 0, True, False) & "" & Chr(10)
        ISPIS = ISPIS & POS_Sredina("HR-00000 Primjergrad", False, 0, True, False) & "" & Chr(10)
        ISPIS = ISPIS & POS_Sredina("Primjerna ulica 1", False, 0, True, False) & "" & Chr(10)


        Dim terminalID As String = MOL_Odgovor.AuthorizationDocInfo.cardAuthorTerminal
        Dim cardNum As String = MOL_Odgovor.AuthorizationDocInfo.cardPAN
        Dim cardIssuer As String = MOL_Odgovor.AuthorizationDocInfo.cardAuthorCardIssuer
        Dim cardApprovalCode As String = MOL_Odgovor.AuthorizationDocInfo.cardAuthorApprovalCode
        Dim cardTeretenje As String = MOL_Odgovor.AuthorizationDocInfo.cardAuthorInvoiceNumber
        ' `cardAuthorDate` is read as six characters: year, month and day in pairs. They are
        ' rearranged to day.month.20year. A shorter string makes `Substring` throw, and the slip
        ' is not printed.
        Dim cardAuthorDate As String = MOL_Odgovor.AuthorizationDocInfo.cardAuthorDate.Substring(4, 2) & "." &
                                       MOL_Odgovor.AuthorizationDocInfo.cardAuthorDate.Substring(2, 2) & ".20" &
                                       MOL_Odgovor.AuthorizationDocInfo.cardAuthorDate.Substring(0, 2)
        Dim cardAuthorTime As String = MOL_Odgovor.AuthorizationDocInfo.cardAuthorTime.Substring(0, 2) & ":" &
                                       MOL_Odgovor.AuthorizationDocInfo.cardAuthorTime.Substring(2, 2) & ":" &
                                       MOL_Odgovor.AuthorizationDocInfo.cardAuthorTime.Substring(4, 2)
        Dim cardResponseCode As String = MOL_Odgovor.AuthorizationDocInfo.cardAuthorStatusCode
        Dim cardInputMileage As String = MOL_Odgovor.AuthorizationDocInfo.cardInputMileage
        ' Track 1 is split on "^" and its second field is printed as the card user. The data must
        ' contain at least one "^", otherwise the index throws.
        Dim cardUser As String = MOL_Odgovor.AuthorizationDocInfo.cardReadTrack1.Split("^")(1)
        Dim cardExpired As String = MOL_Odgovor.AuthorizationDocInfo.cardExpired

        ' Assigning the `/` result to an Integer rounds it. For a 40-character line, 40/3 = 13.33
        ' gives 13.
        Dim MAX_len_0 As Integer = myPrinter.ZnakovaUredu / 3

        ' With a width of 40, "TID:" (4) plus the terminal ID padded to 9, 13 spaces, "MID:" (4)
        ' and its value padded to 40-26-4 = 10 fill exactly 40 columns.
        ISPIS &= "TID:" & terminalID.PadLeft(MAX_len_0 - 4, " ") & Space(MAX_len_0) & "MID:" & "PRIMJER".PadLeft(myPrinter.ZnakovaUredu - (2 * MAX_len_0) - 4, " ") & Chr(10)
        ' The label is padded so that the label plus the expiry end at the right margin. `Replace`
        ' keeps the length, so the width computed from `cardExpired.Length` still holds.
        ISPIS &= cardNum & "Vrijedi do: ".PadLeft(myPrinter.ZnakovaUredu - cardNum.Length - cardExpired.Length, " ") & cardExpired.Replace("-", "/") & Chr(10)
        ISPIS &= cardIssuer & Chr(10)
        ISPIS &= tip_transakcije & Chr(10)

        Dim MAX_len_1 As Integer = myPrinter.ZnakovaUredu / 2

        ' With a width of 40, `MAX_len_1` is 20, so the approval code is padded to 8. "Odobrenje:"
        ' (10), the padded code (8) and "  Terecenje:" (12) make 30, which leaves 40-8-22 = 10
        ' columns for the invoice number.
        ISPIS &= "Odobrenje:" & cardApprovalCode.PadLeft(MAX_len_1 - 12, " ") & "  Terecenje:" &
                cardTeretenje.PadLeft(myPrinter.ZnakovaUredu - cardApprovalCode.PadLeft(MAX_len_1 - 12, " ").Length - 22, " ") & Chr(10)

        ' The date is printed flush left and the time is right-aligned into the remaining width.
        ISPIS &= cardAuthorDate & cardAuthorTime.PadLeft(myPrinter.ZnakovaUredu - cardAuthorDate.Length, " ") & Chr(10)
        ' The label is 18 characters long, so the amount taken from `mod_MOLcard` is right-aligned
        ' in the remaining width.
        ISPIS &= "IZNOS/AMOUNT (Kn):" & mod_MOLcard.MOL_Iznos_transakcije.ToString.PadLeft(myPrinter.ZnakovaUredu - 18, " ") & Chr(10)
        ISPIS &= "Korisnik: " & cardUser & Chr(10)
        ISPIS &= "Km: " & cardInputMileage & Chr(10)
        ISPIS &= "Oznaka odgovora : " & cardResponseCode & Chr(10)
        'ispis statusa odgovora
        ISPIS &= "ODOBRENO/APPROVED" & Chr(10) & Chr(10)

        ISPIS &= POS_Sredina("Autorizirano pinom", False, 0, True, False) & "" & Chr(10) & Chr(10)
        ISPIS &= POS_Sredina("(pecat)", False, 0, True, False) & "" & Chr(10) & Chr(10)
        ISPIS &= POS_Sredina("SACUVAJTE OVAJ RACUN", False, 0, True, False) & "" & Chr(10) & Chr(10)

        ' The `True` form of `POSIspis` is used elsewhere where its result is appended as text.
        ' Here the `False` form is the final call on the assembled slip.
        ISPIS &= KrajIspisa()

        POSIspis(ISPIS, False, "")

    End Sub
#End Region

    ''' <summary>
    ''' Exports one receipt to `posprint.txt` in a folder named on the first line of
    ''' `export_kamere.txt`. `zakljuceni` picks the closed-receipt `Mpr*` tables or the open
    ''' `Racuni*` tables. Both return the same columns, so the writing code is shared.
    ''' </summary>
    Sub ispis_kamere(ByVal idračuna As Long, ByVal kopija As Boolean, ByVal zakljuceni As Boolean)
        Dim DVVrijednosti As DataTable = Nothing
        Dim DvPlacanjaR As DataTable = Nothing
        Dim DVStavkeObr As DataTable = Nothing
        Dim putanja As String = "D:"
        Dim ukupno As Decimal
        Try
            ' The file is looked up relative to the current directory. If it is missing, the
            ' exception jumps to the empty `Catch`, and nothing is written.
            Using re As New IO.StreamReader(My.Computer.FileSystem.CurrentDirectory & "/export_kamere.txt")
                putanja = re.ReadLine
                re.Close()
            End Using
            ' A trailing backslash is appended when missing, so the default "D:" becomes "D:\"
            ' before the file name is added.
            If Mid(putanja, Len(putanja), 1) <> "\" Then putanja &= "\"

            If zakljuceni = True Then
                DVVrijednosti = SelectResult("Select MprGlava.MT,Kasa,BrRacuna,DatumRacuna + Sat Vrijeme,ImeOperatera,Kupac,Stol from MprGlava left join Operateri on MprGlava.Operater = operateri.id where MprGlava.ID=" & idračuna, False, Nothing)
                DVStavkeObr = SelectResult("Select NazivArtikla, Kolicina,MPC,Iznos,Popust from MprStavke where id=" & idračuna & " Order by BrStavke", False, Nothing)
                DvPlacanjaR = SelectResult("select Naziv, Iznos from MPRPlacanja left join VrstePlacanja on MprPlacanja.IDPlacanja = VrstePlacanja.ID where mprplacanja.ID = " & idračuna, False, Nothing)
            Else
                DVVrijednosti = SelectResult("Select RacuniG.MT,Kasa,BrRacuna,DatumRacuna + Sat Vrijeme,ImeOperatera,Kupac,Stol from racuniG left join Operateri on RacuniG.Operater = operateri.id where RacuniG.ID=" & idračuna, False, Nothing)
                DVStavkeObr = SelectResult("Select NazivArtikla, Kolicina,MPC,Iznos,Popust from RacuniS where id=" & idračuna & " Order by BrStavke", False, Nothing)
                DvPlacanjaR = SelectResult("select Naziv, Iznos from RacuniP left join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniP.ID = " & idračuna, False, Nothing)
            End If


            ukupno = Nothing

            ' `False` overwrites the file, so only the latest receipt is kept there.
            Using writetext As New System.IO.StreamWriter(putanja & "posprint.txt", False)
                If kopija Then
                    writetext.Write("========================================" & vbNewLine)
                    writetext.Write(My.Resources._K_O_P_I_J_A & vbNewLine)
                    writetext.Write("========================================" & vbNewLine)
                End If
                ' Reads `Rows(0)` without checking it. An ID with no header row throws here, and
                ' the method ends quietly through the empty `Catch`.
                writetext.Write(My.Resources.RAČUN2 & DVVrijednosti.Rows(0)("kasa") & "-" & DVVrijednosti.Rows(0)("mt") & DVVrijednosti.Rows(0)("BrRacuna") & vbNewLine)
                writetext.Write(My.Resources.Operater & DVVrijednosti.Rows(0)("ImeOperatera") & vbNewLine)
                writetext.Write(My.Resources.Stol0 & DVVrijednosti.Rows(0)("Stol") & vbNewLine)

                writetext.Write(My.Resources._Naziv_Kol_MPC_IZNOS & vbNewLine)
                writetext.Write("========================================" & vbNewLine)
                ukupno = 0
                For k = 0 To DVStavkeObr.Rows.Count - 1
                    ' The columns are 20 + 6 + 7 + 7 = 40 wide, which matches the 40-character
                    ' separators. Names are padded but not cut, so long names shift the numbers to
                    ' the right.
                    writetext.Write(DVStavkeObr.Rows(k)("NazivArtikla").ToString.PadRight(20, " ") &
                                    Format(DVStavkeObr.Rows(k)("Kolicina"), "###0.00").ToString.PadLeft(6, " ") &
                                    Format(DVStavkeObr.Rows(k)("MPC"), "###0.00").ToString.PadLeft(7, " ") &
                                    Format(DVStavkeObr.Rows(k)("Iznos"), "###0.00").ToString.PadLeft(7, " ") & vbNewLine)
                    ' The total is the sum of the item amounts, not of the payments listed below.
                    ukupno += DVStavkeObr.Rows(k)("Iznos")
                Next
                writetext.Write("========================================" & vbNewLine)
                writetext.Write(My.Resources.UKUPNO & Format(ukupno, "#,##0.00").ToString.PadLeft(33, " ") & vbNewLine)
                writetext.Write("========================================" & vbNewLine)
                For B = 0 To DvPlacanjaR.Rows.Count - 1
                    ' The payment name (20), ": " (2) and the amount right-aligned in 18 columns
                    ' again give 40 characters.
                    writetext.Write(DvPlacanjaR.Rows(B)("Naziv").ToString.PadRight(20, " ") & ": " & Format(DvPlacanjaR.Rows(B)("Iznos").ToString.PadLeft(18, " "), ""))
                    writetext.Write(vbNewLine)
                Next
                writetext.Write(My.Resources._KRAJ_RAČUNA & vbNewLine)
            End Using


        Catch ex As Exception


        End Try

    End Sub
    ''' <summary>
    ''' Prints a receipt (1), return (2) or write-off (3). When `RacuniRAWIspis` is "0", the work is
    ''' handed to `IspisRobnihDokumenataWIN`. Otherwise the document is built here as raw printer
    ''' text and sent in one `POSIspis` call at the end.
    ''' </summary>
    Public Sub IspisRobnihDokumenata(ByVal VrstaDokumenta As Integer, ByVal IDDokumenta As Long)
        Dim WZAISPIS As String
        Dim WAISPIS As String

        Dim ARTZGL_WIN As String
        Dim NASLOV_WIN As String
        Dim artikl_win As String


        Dim ispis_A4 As Boolean = GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0"
        If ispis_A4 Then
            IspisRobnihDokumenataWIN(VrstaDokumenta, IDDokumenta)
        Else

            ARTZGL_WIN = ""
            WZAISPIS = ""
            artikl_win = ""
            WAISPIS = ""
            NASLOV_WIN = ""

            ' When `OtvaranjeLadiceNakonIspisa` is "1", the drawer escape sequence goes first,
            ' ahead of the company header.
            Dim la As Boolean = GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1"
            If la Then
                ARTZGL_WIN &= ESC2String(myPrinter.ESCLadica)
            Else
                ARTZGL_WIN = ARTZGL_WIN
            End If
            ARTZGL_WIN &= POSIspis(ZaglavljeFirme(-1, False, False, False, False), True, "")
            Try
                ' Each header query aliases its columns to `Broj`, `Datum` and `Napomena`, plus
                ' `Dobavljac` for types 1 and 2. The shared layout below reads only these names.
                Select Case VrstaDokumenta
                    Case 1 ' PRIMKA
                        artikl_win = "Select Adresar.NazivTvrtke as Dobavljac, PrimkeG.BrojPrimke as Broj, PrimkeG.Datum, PrimkeG.Otpremnica as Napomena from PrimkeG left join Adresar on PrimkeG.PartnerID = Adresar.ID where PrimkeG.ID = " & IDDokumenta
                        NASLOV_WIN = My.Resources.P_R_I_M_K_A
                    Case 2 ' POVRAT
                        artikl_win = "Select Adresar.NazivTvrtke as Dobavljac, PovratG.BrojPovrata as Broj, PovratG.Datum, PovratG.Napomena from PovratG  left join Adresar on PovratG.PartnerID = Adresar.ID where PovratG.ID = " & IDDokumenta
                        NASLOV_WIN = My.Resources.P_O_V_R_A_T
                    Case 3 ' OTPIS
                        artikl_win = "Select OtpisG.BrojOtpisa as Broj, OtpisG.Datum, OtpisG.Napomena from OtpisG  where OtpisG.ID = " & IDDokumenta
                        NASLOV_WIN = My.Resources.O_T_P_I_S
                End Select

                Dim dt0 As DataTable = SelectResult(artikl_win, False, Nothing)
                ' With no header row, the method returns before printing, and the drawer code and
                ' company header built so far are dropped.
                If dt0.Rows.Count = 0 Then
                    dt0 = Nothing
                    Exit Sub
                End If


                ARTZGL_WIN &= POS_Sredina("- " & NASLOV_WIN & " -", False, myPrinter.ZnakovaUredu, False, False) & vbLf
                For x = 1 To myPrinter.ZnakovaUredu
                    ARTZGL_WIN &= "="
                Next
                ' The left part, with cost centre and number, is padded to width minus 17 and the
                ' date part to 17. On a 40-column printer that gives 23 + 17.
                ARTZGL_WIN &= (My.Resources.MT0 & GetSetting(myEXEname, "Param", "MT", "0").ToString.PadRight(5) & My.Resources.Br & dt0.Rows(0).Item("Broj").ToString.PadLeft(6)).ToString.PadRight(myPrinter.ZnakovaUredu - 17) & (My.Resources.Datum & Format(dt0.Rows(0).Item("Datum"), "dd.MM.yyyy")).ToString.PadLeft(17) & vbLf

                ' Only the receipt and return carry a supplier line, because the write-off query
                ' has no `Dobavljac` column.
                Select Case VrstaDokumenta

                    Case 1 ' PRIMKA
                        ARTZGL_WIN &= My.Resources.Dobavljač1 & dt0.Rows(0).Item("Dobavljac") & vbLf
                        ARTZGL_WIN &= My.Resources.Napomena1 & dt0.Rows(0).Item("Napomena") & vbLf
                    Case 2 ' POVRAT
                        ARTZGL_WIN &= My.Resources.Dobavljač1 & dt0.Rows(0).Item("Dobavljac") & vbLf
                        ARTZGL_WIN &= My.Resources.Napomena1 & dt0.Rows(0).Item("Napomena") & vbLf
                    Case 3 ' OTPIS
                        ARTZGL_WIN &= My.Resources.Napomena1 & dt0.Rows(0).Item("Napomena") & vbLf
                End Select

                For x = 1 To myPrinter.ZnakovaUredu
                    ARTZGL_WIN &= "="
                Next
                ARTZGL_WIN &= My.Resources.NAZIV_ARTIKLA_KOLIČINA & vbLf
                For x = 1 To myPrinter.ZnakovaUredu
                    ARTZGL_WIN &= "="
                Next
                ARTZGL_WIN &= vbLf

                Select Case VrstaDokumenta
                    Case 1 ' PRIMKA
                        artikl_win = "SELECT Artikli.Naziv, Artikli.NazivKasa, PrimkeS.Kolicina FROM PrimkeS LEFT join Artikli on PrimkeS.IDArtikla=Artikli.ID WHERE PrimkeS.IDGlave = " & IDDokumenta & " Order BY PrimkeS.BrStavke"
                    Case 2 ' POVRAT
                        artikl_win = "SELECT Artikli.Naziv, Artikli.NazivKasa,PovratS.Kolicina FROM PovratS LEFT join Artikli on PovratS.IDArtikla=Artikli.ID WHERE PovratS.IDGlave = " & IDDokumenta & " Order BY PovratS.BrStavke"
                    Case 3 ' OTPIS
                        artikl_win = "SELECT Artikli.Naziv, Artikli.NazivKasa,OtpisS.Kolicina FROM OtpisS LEFT join Artikli on OtpisS.IDArtikla=Artikli.ID WHERE OtpisS.IDGlave = " & IDDokumenta & " Order BY OtpisS.BrStavke"
                End Select
                Dim dt As DataTable = SelectResult(artikl_win, False, Nothing)
                Dim naziv_artikla As String = ""
                For B = 0 To dt.Rows.Count - 1
                    ' The till name `NazivKasa` is preferred, and the full `Naziv` is used only
                    ' when the till name is empty.
                    If Len(dt.Rows(B)("NazivKasa")) = 0 Then
                        naziv_artikla = dt.Rows(B).Item("Naziv")
                    Else
                        naziv_artikla = dt.Rows(B).Item("NazivKasa")
                    End If
                    ' The name is cut and padded to exactly 30 characters. The quantity, with
                    ' three decimals, is right-aligned in the rest of the line, for example 10
                    ' columns on a 40-character printer.
                    WZAISPIS &= Mid(naziv_artikla, 1, 30).ToString.PadRight(30, " ") & Format(dt.Rows(B).Item("Kolicina"), "#,##0.000").ToString.PadLeft(myPrinter.ZnakovaUredu - 30) & vbLf
                Next

                For x = 1 To myPrinter.ZnakovaUredu
                    WZAISPIS &= "="
                Next
                WZAISPIS &= vbLf

                ARTZGL_WIN &= WZAISPIS

                ARTZGL_WIN &= vbLf
                ARTZGL_WIN &= vbLf
                ARTZGL_WIN &= vbLf
                ' The blank lines above leave room for a handwritten signature over this centred
                ' line.
                ARTZGL_WIN &= POS_Sredina("________________________", False, myPrinter.ZnakovaUredu, False, False)
                ARTZGL_WIN &= POS_Sredina("Potpis", False, myPrinter.ZnakovaUredu, False, False)
                ARTZGL_WIN &= vbLf

                ARTZGL_WIN &= vbLf


                ' The end-of-print text is rendered through `POSIspis` with `True` and appended,
                ' so it travels inside the single text sent below.
                ARTZGL_WIN &= POSIspis(KrajIspisa(), True, "")


                POSIspis(ARTZGL_WIN, False, "")


            Catch ex As Exception
                ' Any failure in the queries or the layout is reported in a message box together
                ' with the exception text, and nothing is printed.
                moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_DOKUMENTA & vbCrLf & ex.Message, My.Resources.ISPIS_DOKUMENTA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)


            End Try
        End If
    End Sub

End Module
