' Produces printed output: a prepaid card statement, the sales point's working hours and centred
' lines of text, plus a helper that joins numeric codes into a string. Registry settings under
' Param choose one of two output routes. When RacuniRAWIspis (or NarudzbeRAWIspis for orders) is
' "0", text is placed directly through p. Otherwise, strings padded to myPrinter.ZnakovaUredu
' characters are built and returned to the caller. RadnoVrijeme hands off to RadnoVrijemeWIN for
' the first route, and POS_Sredina makes the same choice for every line it is given. Errors are
' shown through moj_msgbox rather than rethrown, so callers never see an exception.
Partial Module modPOSIspisi


    ''' <summary>
    ''' Prints the optional header, then the card statement from row 0 of mTablePrepaid. Further
    ''' rows are ignored. An empty table throws on Rows(0), and the Catch then shows the prepaid
    ''' error box. Lines already printed stay printed.
    ''' </summary>
    Public Sub PrepaidStanjeWIN(ByVal mTablePrepaid As DataTable, Optional ByVal ispis_headera As Boolean = True)
        Dim qw As String = ""

        Try
            If ispis_headera = True Then
                p.Font = New Font("Arial Narrow", 12, FontStyle.Bold)
                p.CurrentX = 0
                ' Each header line is printed only when its text is non-empty. The bold flag
                ' switches between size 14 bold and size 10 regular, and size 10 regular is
                ' restored after the fifth line.
                If (BoldHea1) Then p.FontBold = True : p.FontSize = 14 Else p.FontBold = False : p.FontSize = 10
                If Len(Hea1) > 0 Then qw = POS_Sredina(Hea1, BoldHea1, myPrinter.ZnakovaUredu)
                If (BoldHea2) Then p.FontBold = True : p.FontSize = 14 Else p.FontBold = False : p.FontSize = 10
                If Len(Hea2) > 0 Then qw = POS_Sredina(Hea2, BoldHea2, myPrinter.ZnakovaUredu)
                If (BoldHea3) Then p.FontBold = True : p.FontSize = 14 Else p.FontBold = False : p.FontSize = 10
                If Len(Hea3) > 0 Then qw = POS_Sredina(Hea3, BoldHea3, myPrinter.ZnakovaUredu)
                If (BoldHea4) Then p.FontBold = True : p.FontSize = 14 Else p.FontBold = False : p.FontSize = 10
                If Len(Hea4) > 0 Then qw = POS_Sredina(Hea4, BoldHea4, myPrinter.ZnakovaUredu)
                If (BoldHea5) Then p.FontBold = True : p.FontSize = 14 Else p.FontBold = False : p.FontSize = 10
                If Len(Hea5) > 0 Then qw = POS_Sredina(Hea5, BoldHea5, myPrinter.ZnakovaUredu)
                p.FontBold = False : p.FontSize = 10

            End If
            POSCrtaWIN(True)
            ' A Nothing table prints only the header and the rule, with no statement and no error.
            If Not IsNothing(mTablePrepaid) Then
                POS_Sredina(My.Resources.STANJE_NA_PREPAID_KARTICI, False, myPrinter.ZnakovaUredu)
                POSCrtaWIN(True)
                p.Write(My.Resources.Datum3)
                POSDesno(Format(Date.Now, "dd.MM.yyyy HH:mm"))
                p.Write(My.Resources.Tvrtka_nositelj)
                ' Names are cut to ZnakovaUredu - 17 characters, leaving room for the label. For
                ' example, 42 characters per line allows 25 characters of name.
                POSDesno(Mid(mTablePrepaid.Rows(0).Item("ImeTvrtke"), 1, myPrinter.ZnakovaUredu - 17))
                p.Write(My.Resources.Ime)
                POSDesno(Mid(mTablePrepaid.Rows(0).Item("ImeOsobe"), 1, myPrinter.ZnakovaUredu - 17))
                p.Print()
                p.Write("Promet tekućeg mjeseca   :")
                POSDesno(Format(mTablePrepaid.Rows(0).Item("CardMonthSum"), "#,##0.00"))
                p.Write("Promet prethodnog mjeseca:")
                POSDesno(Format(mTablePrepaid.Rows(0).Item("CardMonthBeforeSum"), "#,##0.00"))
                p.Print()
                p.Print("Popusti po kartici:")
                ' Each card discount line appears only when its value is above zero. The total
                ' discount at the end is always printed.
                If mTablePrepaid.Rows(0).Item("PopustPrepaid") > 0 Then
                    p.Write("Prepaid popust:")
                    ' Percentages use five decimals and are left-padded to ZnakovaUredu - 17
                    ' characters. With 42 characters per line, 2.5 becomes "2.50000 %", padded to
                    ' 25 characters.
                    POSDesno((Format(mTablePrepaid.Rows(0).Item("PopustPrepaid"), "#,##0.00000") & " %").ToString.PadLeft(myPrinter.ZnakovaUredu - 17, " "))
                End If
                If mTablePrepaid.Rows(0).Item("PopustLoyality") > 0 Then
                    p.Write("Loyalti popust:")
                    POSDesno((Format(mTablePrepaid.Rows(0).Item("PopustLoyality"), "#,##0.00000") & " %").ToString.PadLeft(myPrinter.ZnakovaUredu - 17, " "))
                End If
                If mTablePrepaid.Rows(0).Item("PopustSpecial") > 0 Then
                    p.Print(mTablePrepaid.Rows(0).Item("SpecPopustText"))
                    p.Write("(" & Format(mTablePrepaid.Rows(0).Item("SpecPopustOd"), "dd.MM.yyyy") & " - " & Format(mTablePrepaid.Rows(0).Item("SpecPopustDo"), "dd.MM.yyyy") & ")")
                    POSDesno((Format(mTablePrepaid.Rows(0).Item("PopustSpecial"), "#,##0.00000") & " %").ToString.PadLeft(myPrinter.ZnakovaUredu - 17, " "))
                End If
                p.Write("Ukupan popust:")
                POSDesno((Format(mTablePrepaid.Rows(0).Item("PopustUk"), "#,##0.00000") & " %").ToString.PadLeft(myPrinter.ZnakovaUredu - 17, " "))
                p.Print("")
                p.FontBold = True
                p.Write("SALDO:")
                POSDesno((Format(mTablePrepaid.Rows(0).Item("SaldoNow"), "#,##0.00") & " kn").ToString.PadLeft(myPrinter.ZnakovaUredu - 17, " "))
                p.FontBold = False
                POSCrtaWIN(True)
                p.FontSize = 9
                qw = POS_Sredina("(c) Northwind d.o.o.  www.northwind.example", False, myPrinter.ZnakovaUredu)
            End If
        Catch e As Exception
            moj_msgbox(My.Resources.GREŠKA_PREPAID_STANJE_KARTICE, My.Resources.PREPAID, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub


    ''' <summary>
    ''' Builds the working-hours block as text. When RacuniRAWIspis is "0", it prints through
    ''' RadnoVrijemeWIN instead and returns "". It also returns "" when no MT row exists or on
    ''' error.
    ''' </summary>
    Public Function RadnoVrijeme() As String
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            Call RadnoVrijemeWIN()
            Return ""
        End If

        Try
            Dim Text As String = ""

            Dim mTable As DataTable = Nothing
            ' The MT row is chosen by the registry value MT, which defaults to "1".
            mTable = SelectResult("Select * from MT where MT=" & GetSetting(myEXEname, "Param", "MT", "1"), False, Nothing)
            If mTable.Rows.Count = 0 Then Return ""

            Dim slovima As String = ""

            ' A non-empty OpisRadnoVrijeme replaces the per-day times completely.
            If mTable.Rows(0).Item("OpisRadnoVrijeme") <> "" Then
                slovima = mTable.Rows(0).Item("OpisRadnoVrijeme")
            Else
                ' Each day's From and To times are formatted HH:mm. The days are paired two per
                ' line with "," and vbLf between lines: Mon+Tue, Wed+Thu, Fri+Sat, then Sun alone.
                slovima = My.Resources.PON & Format(mTable.Rows(0).Item("PonOd"), "HH:mm") & "-" & Format(mTable.Rows(0).Item("PonDo"), "HH:mm")
                slovima = slovima & My.Resources._UTO & Format(mTable.Rows(0).Item("UtoOd"), "HH:mm") & "-" & Format(mTable.Rows(0).Item("UtoDo"), "HH:mm")
                slovima = slovima & "," & vbLf & My.Resources.SRI & Format(mTable.Rows(0).Item("SriOd"), "HH:mm") & "-" & Format(mTable.Rows(0).Item("SriDo"), "HH:mm")
                slovima = slovima & My.Resources._ČET & Format(mTable.Rows(0).Item("CetOd"), "HH:mm") & "-" & Format(mTable.Rows(0).Item("CetDo"), "HH:mm")
                slovima = slovima & "," & vbLf & My.Resources.PET & Format(mTable.Rows(0).Item("PetOd"), "HH:mm") & "-" & Format(mTable.Rows(0).Item("PetDo"), "HH:mm")
                slovima = slovima & My.Resources._SUB & Format(mTable.Rows(0).Item("SubOd"), "HH:mm") & "-" & Format(mTable.Rows(0).Item("SubDo"), "HH:mm")
                slovima = slovima & "," & vbLf & My.Resources.NED & Format(mTable.Rows(0).Item("NedOd"), "HH:mm") & "-" & Format(mTable.Rows(0).Item("NedDo"), "HH:mm")
            End If

            Text &= My.Resources.Radno_vrijeme0 & vbLf & slovima & vbLf
            ' Closes the block with a rule of "=" as long as one printed line, for example 40
            ' characters when ZnakovaUredu is 40.
            For i = 1 To myPrinter.ZnakovaUredu
                Text &= "="
            Next
            Text &= vbLf
            Return Text
        Catch ex As Exception
            moj_msgbox(My.Resources.Greška_radno_vrijeme_na_računu _
                       & vbCrLf & vbCrLf _
                       & ex.Message, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Prints the same hours data as RadnoVrijeme, but through p and in a 6-point font. Three days
    ''' go on the first line, then Thu to Sun after a vbCrLf. The 10-point regular font is set back
    ''' afterwards. If no MT row exists, nothing is printed.
    ''' </summary>
    Public Sub RadnoVrijemeWIN()
        Try

            Dim slovima As String = ""

            Dim mTable As DataTable = Nothing
            mTable = SelectResult("Select * from MT where MT=" & GetSetting(myEXEname, "Param", "MT", "1"), False, Nothing)
            If mTable.Rows.Count = 0 Then Exit Sub

            slovima = ""

            If mTable.Rows(0).Item("OpisRadnoVrijeme") <> "" Then
                slovima = mTable.Rows(0).Item("OpisRadnoVrijeme")
            Else
                slovima = My.Resources.PON & Format(mTable.Rows(0).Item("PonOd"), "HH:mm") & "-" & Format(mTable.Rows(0).Item("PonDo"), "HH:mm")
                slovima = slovima & My.Resources._UTO & Format(mTable.Rows(0).Item("UtoOd"), "HH:mm") & "-" & Format(mTable.Rows(0).Item("UtoDo"), "HH:mm")
                slovima = slovima & My.Resources._SRI & Format(mTable.Rows(0).Item("SriOd"), "HH:mm") & "-" & Format(mTable.Rows(0).Item("SriDo"), "HH:mm")
                slovima = slovima & "," & vbCrLf & My.Resources.ČET & Format(mTable.Rows(0).Item("CetOd"), "HH:mm") & "-" & Format(mTable.Rows(0).Item("CetDo"), "HH:mm")
                slovima = slovima & My.Resources._PET & Format(mTable.Rows(0).Item("PetOd"), "HH:mm") & "-" & Format(mTable.Rows(0).Item("PetDo"), "HH:mm")
                slovima = slovima & My.Resources._SUB & Format(mTable.Rows(0).Item("SubOd"), "HH:mm") & "-" & Format(mTable.Rows(0).Item("SubDo"), "HH:mm")
                slovima = slovima & My.Resources._NED & Format(mTable.Rows(0).Item("NedOd"), "HH:mm") & "-" & Format(mTable.Rows(0).Item("NedDo"), "HH:mm")
            End If

            p.Font = New Font("Arial Narrow", 6, FontStyle.Bold)
            p.CurrentX = 0
            p.Print(My.Resources.Radno_vrijeme0 & vbCrLf & slovima)
            POSCrtaWIN(True)
            p.Font = New Font("Arial Narrow", 10, FontStyle.Regular)
        Catch ex As Exception
            moj_msgbox(My.Resources.Greška_radno_vrijeme_na_računu _
                       & vbCrLf & vbCrLf _
                       & ex.Message, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

    End Sub
    ''' <summary>
    ''' Turns each element into the character with that code and concatenates them, so {65, 66}
    ''' gives "AB". Nothing returns "". Any element Chr rejects makes the whole result "", not a
    ''' partial string.
    ''' </summary>
    Public Function ESC2String(ByVal escsekvence As Array) As String
        If IsNothing(escsekvence) Then
            ESC2String = ""
            Exit Function
        End If
        Try

            Dim mtmp As String = ""
            For rbr = 0 To UBound(escsekvence) 'BROJ ESC SEKVENCI
                mtmp &= Chr(escsekvence(rbr))
            Next
            ESC2String = mtmp

        Catch
            ESC2String = ""
        End Try

    End Function


    ''' <summary>
    ''' Centres one line of text. On the direct route, p.CurrentX is set to half of p.ScaleWidth
    ''' minus half the text width, the text is printed, and "" is returned. Otherwise, the text is
    ''' returned with leading spaces. Narudzba selects NarudzbeRAWIspis instead of RacuniRAWIspis,
    ''' and IspisPonudeRaw forces the padded route for non-order text.
    ''' </summary>
    Public Function POS_Sredina(ByVal tekst As String, Optional ByVal Bold As Boolean = False, Optional ByVal Znakova As Integer = 0, Optional ByVal IspisPonudeRaw As Boolean = False, Optional ByVal Narudzba As Boolean = False) As String
        Dim duzina As Integer = 0
        Dim rez As String = ""

        If Narudzba = False Then
            'gleda se da li je registar postavljen na RAW ispis
            If IspisPonudeRaw = False Then
                If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
                    p.CurrentX = p.ScaleWidth / 2 - p.TextWidth(tekst) / 2
                    p.Print(tekst)   'VB ispis
                    Return ""
                End If
            End If
        Else
            If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "1") = "0" Then
                p.CurrentX = p.ScaleWidth / 2 - p.TextWidth(tekst) / 2
                p.Print(tekst)   'VB ispis
                Return ""
            End If
        End If

        duzina = 0
        rez = ""
        duzina = Len(tekst)
        ' Bold characters are counted as two columns wide.
        If Bold = True Then duzina = duzina * 2
        ' Text wider than the line comes back unpadded instead of with a negative count.
        If duzina > myPrinter.ZnakovaUredu Then
            Return tekst
        End If

        ' The padding is half of the free columns. The Double result converts to Integer rounding
        ' half to even. Example: 42 columns with "RACUN" (5) gives 18.5, which becomes 18 spaces.
        ' Bold "RACUN" counts as 10, giving 16, then halves to 8, since each padding space also
        ' prints double width.
        Dim zares As Integer = ((myPrinter.ZnakovaUredu - duzina) / 2)
        If Bold = True Then zares = zares / 2
        For i = 1 To zares
            rez = rez & Chr(Byte.Parse(32))
        Next
        rez = rez & tekst

        Return rez
    End Function


End Module
