' Prints the goods documents and returns on the receipt printer. IspisRobnihDokumenataWIN handles
' three document kinds, chosen by VrstaDokumenta: 1 reads PrimkeG/PrimkeS, 2 reads PovratG/PovratS
' and 3 reads OtpisG/OtpisS. It reads one header row and the ordered item rows, then draws them
' line by line through the printer object p. IspisPovrata instead builds the whole return slip as
' one string and gets the item section from IspisStavkePovrata. It sends that string only once, at
' the end. Both rely on myPrinter.ZnakovaUredu as the printable line width and read their switches
' with GetSetting.
Imports System.Security.Cryptography
Imports DevExpress.XtraReports.Parameters
Imports System.Math
Imports System.Data
Imports System.Data.SqlClient
Imports BigInteger
Imports System.Net.WebRequestMethods
Imports Gma.QrCodeNet.Encoding

Partial Module modPOSIspisi

    ''' <summary>
    ''' Writes to p in order: company header, document title, number and date, partner and note,
    ''' item list, then a signature line. EndDoc or KillDoc ends the document.
    ''' </summary>
    Sub IspisRobnihDokumenataWIN(ByVal VrstaDokumenta As Integer, ByVal IDDokumenta As Long)

        Dim Linija As String = ""
        Dim Tablica1 As DataTable
        Dim Tablica2 As DataTable
        Dim SQL1 As String = ""
        Dim SQL2 As String = ""
        Dim Broj As String = ""
        Dim NazivDokumenta As String = ""

        ZaglavljeFirmeWIN(-1, False, False)

        Try

            Select Case VrstaDokumenta
                Case 1
                    SQL1 = "Select Adresar.NazivTvrtke as Dobavljac, PrimkeG.BrojPrimke as Broj, PrimkeG.Datum, PrimkeG.Otpremnica as Napomena from PrimkeG left join Adresar on PrimkeG.PartnerID = Adresar.ID where PrimkeG.ID = " & IDDokumenta
                    NazivDokumenta = My.Resources.P_R_I_M_K_A
                Case 2
                    SQL1 = "Select Adresar.NazivTvrtke as Dobavljac, PovratG.BrojPovrata as Broj, PovratG.Datum, PovratG.Napomena from PovratG  left join Adresar on PovratG.PartnerID = Adresar.ID where PovratG.ID = " & IDDokumenta
                    NazivDokumenta = My.Resources.P_O_V_R_A_T
                Case 3
                    SQL1 = "Select OtpisG.BrojOtpisa as Broj, OtpisG.Datum, OtpisG.Napomena from OtpisG  where OtpisG.ID = " & IDDokumenta
                    NazivDokumenta = My.Resources.O_T_P_I_S
            End Select

            Tablica1 = SelectResult(SQL1, False, Nothing)
            ' A missing header row discards the document already started, including the company
            ' header, so nothing is printed.
            If Tablica1.Rows.Count = 0 Then
                Tablica1 = Nothing
                p.KillDoc()
                Exit Sub
            End If

            POS_Sredina("- " & NazivDokumenta & " -", False, myPrinter.ZnakovaUredu, False, False)
            POSCrtaWIN(True)
            ' Left part is padded to line width minus 17, and the date is right-aligned in 17
            ' characters. For example, with a 40-character line the MT label, number and document
            ' number fill 23 columns and the date field takes the remaining 17.
            Linija = Linija & (My.Resources.MT0 & GetSetting(myEXEname, "Param", "MT", "0").ToString.PadRight(5) & My.Resources.Br & Tablica1.Rows(0).Item("Broj").ToString.PadLeft(6)).ToString.PadRight(myPrinter.ZnakovaUredu - 17) & (My.Resources.Datum & Format(Tablica1.Rows(0).Item("Datum"), "dd.MM.yyyy")).ToString.PadLeft(17) & vbLf
            p.Write(Linija)

            ' Type 3 selects no partner column, so only its note is printed.
            Select Case VrstaDokumenta
                Case 1
                    p.Print(My.Resources.Dobavljač1 & Tablica1.Rows(0).Item("Dobavljac"))
                    p.Print(My.Resources.Napomena1 & Tablica1.Rows(0).Item("Napomena"))
                Case 2
                    p.Print(My.Resources.Dobavljač1 & Tablica1.Rows(0).Item("Dobavljac"))
                    p.Print(My.Resources.Napomena1 & Tablica1.Rows(0).Item("Napomena"))
                Case 3
                    p.Print(My.Resources.Napomena1 & Tablica1.Rows(0).Item("Napomena"))
            End Select

            POSCrtaWIN(True)
            p.Write(My.Resources.NAZIV_ARTIKLA)
            POSDesno(My.Resources.KOLIČINA1)
            POSCrtaWIN(True)

            ' All three queries return the same columns, ordered by BrStavke, so the single loop
            ' below serves every type.
            Select Case VrstaDokumenta
                Case 1
                    SQL2 = "SELECT Artikli.Naziv, Artikli.NazivKasa, PrimkeS.Kolicina FROM PrimkeS LEFT join Artikli on PrimkeS.IDArtikla=Artikli.ID WHERE PrimkeS.IDGlave = " & IDDokumenta & " Order BY PrimkeS.BrStavke"
                Case 2
                    SQL2 = "SELECT Artikli.Naziv, Artikli.NazivKasa,PovratS.Kolicina FROM PovratS LEFT join Artikli on PovratS.IDArtikla=Artikli.ID WHERE PovratS.IDGlave = " & IDDokumenta & " Order BY PovratS.BrStavke"
                Case 3
                    SQL2 = "SELECT Artikli.Naziv, Artikli.NazivKasa,OtpisS.Kolicina FROM OtpisS LEFT join Artikli on OtpisS.IDArtikla=Artikli.ID WHERE OtpisS.IDGlave = " & IDDokumenta & " Order BY OtpisS.BrStavke"
            End Select

            Dim Naziv As String
            Tablica2 = SelectResult(SQL2, False, Nothing)
            Naziv = ""

            For i As Integer = 0 To Tablica2.Rows.Count - 1
                ' The till name NazivKasa is preferred, and Naziv is used only when it is empty.
                If Len(Tablica2.Rows(i)("NazivKasa")) = 0 Then
                    Naziv = Tablica2.Rows(i)("Naziv")
                Else
                    Naziv = Tablica2.Rows(i)("NazivKasa")
                End If

                ' The name is cut to 30 characters, and POSDesno right-aligns the quantity with
                ' three decimals, so 12.5 prints as 12.500.
                p.Write(Mid(Naziv, 1, 30))
                POSDesno(Format(Tablica2.Rows(i).Item("Kolicina"), "#,##0.000"))
            Next
            POSCrtaWIN(True)
            ' Five blank lines leave room for a handwritten signature above the rule.
            p.Print()
            p.Print()
            p.Print()
            p.Print()
            p.Print()
            POS_Sredina("________________________", False, myPrinter.ZnakovaUredu, False, False)
            POS_Sredina(My.Resources.Potpis, False, 0, False, False)

            ' EndDoc is not reached after an exception: the message box reports the error and
            ' the document is abandoned.
            p.EndDoc()

        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_DOKUMENTA & vbCrLf & ex.Message, My.Resources.ISPIS_DOKUMENTA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            ' The partly written document is discarded after the error message.
            p.KillDoc()
        End Try

    End Sub


    ''' <summary>
    ''' Each part of the return slip is appended to s, and POSIspis with True only returns formatted
    ''' text. The printer receives output only at the final POSIspis(s, False, "") call, so an early
    ''' exit or an error prints nothing.
    ''' </summary>
    Sub IspisPovrata(ByVal IDDok As Long)

        Dim Tablica1 As DataTable
        Dim Adr As String
        Dim Ls As Boolean
        Dim s As String

        s = ""
        Adr = ""
        Ls = False

        ' With the setting at its default "1", the escape sequence that opens the cash drawer is
        ' placed at the very start of the slip.
        If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then
            s = s & ESC2String(myPrinter.ESCLadica)
        Else
            s = s
        End If

        s = s & POSIspis(ZaglavljeFirme(-1, False, False, False, False), True, "")

        Try

            Tablica1 = SelectResult("Select * from PovratG where ID=" & IDDok, False, Nothing)

            ' An unknown ID returns before anything is sent to the printer.
            If Tablica1.Rows.Count = 0 Then
                Tablica1 = Nothing
                Exit Sub
            End If

            ' The Zakljuceno flag chooses which of the two status lines is printed below the
            ' title.
            Ls = Tablica1.Rows(0).Item("Zakljuceno")

            ' Uses the same 17-column date layout as the goods documents, but shows the register
            ' number from the BrKase setting.
            s = s & (My.Resources.Kasa & GetSetting(myEXEname, "Param", "BrKase", "0").ToString.PadRight(5) & My.Resources.Br & Tablica1.Rows(0).Item("BrojPovrata").ToString.PadLeft(6)).ToString.PadRight(myPrinter.ZnakovaUredu - 17) & (My.Resources.Datum & Format(Tablica1.Rows(0).Item("Datum"), "dd.MM.yyyy")).ToString.PadLeft(17) & vbLf

            For i As Integer = 1 To myPrinter.ZnakovaUredu
                s = s & "="
            Next

            s = s & vbLf & vbLf

            s = s & My.Resources._P_O_V_R_A_T & vbLf

            s = s & IIf(Ls = True, My.Resources._DOKUMENT_JE_ZAKLJUČEN, My.Resources._DOKUMENT_JE_NEZAKLJUČEN) & vbLf & vbLf

            s = s & My.Resources.NAZIV_ARTIKLA_UKUPNO_NESUKL_MP & vbLf

            For i As Integer = 1 To myPrinter.ZnakovaUredu
                s = s & "="
            Next

            s = s & vbLf

            ' If the item section fails it comes back empty, and the slip still prints its header
            ' and signatures.
            s = s & IspisStavkePovrata(IDDok)

            ' The barcode is built from the return ID and is added only when the Barcode setting
            ' is "1".
            If GetSetting(myEXEname, "Param", "Barcode", "0") = "1" Then
                s = s & BarcodeMaliRacun(IDDok)
            End If

            s = s & vbLf
            s = s & vbLf
            s = s & vbLf
            s = s & POS_Sredina("________________________", False, myPrinter.ZnakovaUredu, False, False)
            s = s & POS_Sredina(My.Resources.Izradio, False, myPrinter.ZnakovaUredu, False, False)

            s = s & vbLf
            s = s & vbLf
            s = s & vbLf
            s = s & vbLf

            s = s & POS_Sredina("__________________________", False, myPrinter.ZnakovaUredu, False, False)
            s = s & POS_Sredina(My.Resources.Kontrolirao, False, myPrinter.ZnakovaUredu, False, False)

            s = s & POSIspis(KrajIspisa(), True, "")

            POSIspis(s, False, "")

        Catch ex As Exception
            ' The slip string is dropped, so a failure leaves nothing half-printed.
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_POVRATA0 & vbCrLf & ex.Message, My.Resources.ISPIS_POVRATA, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the item section of the return slip as text. It uses two queries: the item rows, and
    ''' their totals. Items are inner-joined to Artikli, so rows without an article are not listed.
    ''' The totals sum PovratS alone, so they include every row of the return.
    ''' </summary>
    Function IspisStavkePovrata(ByVal IDDok As Long) As String

        Dim s As String
        Dim Tablica As DataTable
        Dim Tablica2 As DataTable
        Dim Naziv As String

        s = ""

        Try

            ' The left join to JMJ keeps articles without a secondary unit, and ISNULL gives them
            ' the unit name '-'.
            Tablica = SelectResult("SELECT Artikli.NazivKasa, Artikli.Naziv, PovratS.Kolicina, PovratS.KolicinaNesukladno, ISNULL(JMJ.NazivJMJ,'-') AS NazivJMJ, Artikli.KoefJMJDodatno, PovratS.MPC FROM PovratS inner join Artikli on PovratS.IDArtikla=Artikli.ID" & " LEFT JOIN JMJ on Artikli.JMJDodatno = JMJ.IDJMJ" & " WHERE PovratS.IDGlave = " & IDDok & " Order BY PovratS.BrStavke", False, Nothing)

            ' UkIznos is the sum of Kolicina times MPC. For example, 2 × 5.00 + 3 × 1.50 gives
            ' 14.50.
            Tablica2 = SelectResult("Select SUM(Kolicina) as UkKolicina," & "SUM(KolicinaNesukladno) as KolicinaNesuk, SUM(Kolicina*MPC) as UkIznos" & " from PovratS where IDGlave=" & IDDok, False, Nothing)

            Naziv = ""

            For i = 0 To Tablica.Rows.Count - 1

                If Len(Tablica.Rows(i)("NazivKasa")) = 0 Then
                    Naziv = Tablica.Rows(i)("Naziv")
                Else
                    Naziv = Tablica.Rows(i)("NazivKasa")
                End If

                ' The first item line has a 20-character name, then quantity (7) and
                ' non-conforming quantity (6), separated by spaces, for 35 columns. PadLeft does
                ' not truncate, so larger numbers push the line wider.
                s = s & Mid(Naziv, 1, 20).ToString.PadRight(20, " ") & " " & Format(Tablica.Rows(i)("Kolicina"), "#,##0.000").ToString.PadLeft(7) & " " & Format(Tablica.Rows(i)("KolicinaNesukladno"), "#,##0.000").ToString.PadLeft(6) & vbLf

                ' The second line gives quantities in the secondary unit by dividing by
                ' KoefJMJDodatno. For example, 12 pieces with a coefficient of 6 print as 2.000.
                ' An article with no coefficient (NULL or 0) gets no second line.
                If Not IsDBNull(Tablica.Rows(i)("KoefJMJDodatno")) AndAlso Tablica.Rows(i)("KoefJMJDodatno") <> 0 Then
                    ' The unit name is cut to 8 characters and the coefficient is shown with six
                    ' decimals. The retail price MPC appears only on this second line.
                    s = s & "(" & Mid(Tablica.Rows(i)("NazivJMJ"), 1, 8).ToString.PadRight(8, " ") & " " & Format(Tablica.Rows(i)("KoefJMJDodatno"), "#,##0.000000").ToString.PadLeft(9) & ") " & Format((Tablica.Rows(i)("Kolicina") / Tablica.Rows(i)("KoefJMJDodatno")), "#,##0.000").ToString.PadLeft(7) & " " & Format((Tablica.Rows(i)("KolicinaNesukladno") / Tablica.Rows(i)("KoefJMJDodatno")), "#,##0.000").ToString.PadLeft(6) & " " & Format((Tablica.Rows(i)("MPC")), "#,##0.00").ToString.PadLeft(6) & vbLf
                End If

                ' Each item ends with a dashed rule as wide as the printer line.
                For j = 1 To myPrinter.ZnakovaUredu
                    s = s & "-"
                Next

                s = s & vbLf

            Next

            ' The three totals come from the second query, not from the loop, so they do not
            ' depend on which rows were listed.
            s = s & My.Resources.UKUPNO_KOLIČINA & Format(Tablica2.Rows(0).Item("UkKolicina"), "#,##0.000").ToString.PadLeft(10) & vbLf
            s = s & My.Resources.UKUPNO_NESUKLADNO & Format(Tablica2.Rows(0).Item("KolicinaNesuk"), "#,##0.000").ToString.PadLeft(10) & vbLf
            s = s & My.Resources.UKUPNI_IZNOS0 & Format(Tablica2.Rows(0).Item("UkIznos"), "#,##0.00").ToString.PadLeft(10) & vbLf

            For j = 1 To myPrinter.ZnakovaUredu
                s = s & "-"
            Next

            s = s & vbLf

            Tablica = Nothing
            IspisStavkePovrata = s

        Catch ex As Exception
            ' Any error yields an empty section, and IspisPovrata prints on without items.
            IspisStavkePovrata = ""
        End Try

    End Function

End Module
