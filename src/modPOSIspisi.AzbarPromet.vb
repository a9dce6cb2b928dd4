' Prints a per-article quantity report to the POS printer, then a second section for articles
' listed as unknown; a helper appends a grand-total line to a text buffer. AzbarPromet is the
' entry point: it prints nothing if either the Racunik or the MPRK table has rows, and otherwise
' calls AzbarPrometWIN only when the RacuniRAWIspis setting is "0". AzbarPrometWIN chooses query
' arguments from Z, the date range and Sort, and fetches a two-table DataSet. It then writes to
' the shared printer object p, placing columns at fixed right edges and letting POSDesno finish
' each line.
Partial Module modPOSIspisi

    Function AzbarPromet(ByVal MT As Int32, ByVal Kasa As Integer, Optional ByVal Z As Int32 = 999999999, Optional ByVal DatumOD As String = "01011000", Optional ByVal DatumDo As String = "01011000", Optional ByVal Zakljuceni As Boolean = False, Optional ByVal Sort As Integer = 0, Optional ByVal Godina As Integer = 0) As String
        ' Any row in Racunik or MPRK sets this flag, and then nothing is printed. A failed query
        ' is swallowed and leaves the flag False, so printing goes ahead.
        Dim netKopija As Boolean = False
        Dim dt As DataTable = Nothing
        Try
            dt = modPCKasa.SelectResult("Select * from Racunik", False, Nothing)
            If dt.Rows.Count > 0 Then
                netKopija = True
            End If
            dt = modPCKasa.SelectResult("Select * from MPRK", False, Nothing)
            If dt.Rows.Count > 0 Then
                netKopija = True
            End If
        Catch ex As Exception

        End Try
        ' The function returns an empty string on every path, so callers get no report text back.
        If netKopija = True Then Return ""

        ' The default is "1", so the printout is skipped unless the setting has been stored as
        ' "0".
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            AzbarPrometWIN(MT, Kasa, Z, DatumOD, DatumDo, Zakljuceni, Sort, Godina)
        End If
        Return ""
    End Function

    Private Sub AzbarPrometWIN(ByVal MT As Int32, ByVal Kasa As Integer, Optional ByVal Z As Int32 = 999999999, Optional ByVal DatumOD As String = "01011000", Optional ByVal DatumDo As String = "01011000", Optional ByVal Zakljuceni As Boolean = False, Optional ByVal Sort As Integer = 0, Optional ByVal Godina As Integer = 0)
        Dim Datum As Date
        If Godina = 0 Then
            Datum = DatumZBO()
        Else
            Datum = DateSerial(Godina, 1, 1)
        End If

        Dim dt As DataTable = Nothing
        Dim dtNepoznati As DataTable = Nothing
        Dim Naslov As String = ""
        Dim Datum1 As Date
        Dim Datum2 As Date
        ' The sentinel "01011000" is replaced with "01012000" before IzrDatum parses it, so unused
        ' date parameters still yield a valid Date.
        Datum1 = modPCKasa.IzrDatum(IIf(DatumOD = "01011000", "01012000", DatumOD))
        Datum2 = modPCKasa.IzrDatum(IIf(DatumDo = "01011000", "01012000", DatumDo))

        Dim ds As DataSet
        Try
            ' There are three modes: Z = 0, a specific Z (any value but the 999999999 sentinel),
            ' or an explicit date range in which both dates differ from the sentinel. If none
            ' applies, dt stays Nothing and the method exits at the check below without printing.
            ' Sort 1, 2 and 4 pass 1 as the sixth argument; every other Sort passes 2. The end
            ' date gets 23:59:59 so the whole last day is included.
            If Z = 0 Then
                If Sort = 1 Or Sort = 2 Or Sort = 4 Then
                    'Ispis po datumu
                    ds = modPCKasa.DajAzbarPromet(MT, Kasa, Format(Datum1, "yyyy-MM-dd"), CDate(Format(Datum2, "yyyy-MM-dd 23:59:59")), 0, 1, 1, 0)
                Else
                    'Ispis po datumu
                    ds = modPCKasa.DajAzbarPromet(MT, Kasa, Format(Datum1, "yyyy-MM-dd"), CDate(Format(Datum2, "yyyy-MM-dd 23:59:59")), 0, 2, 1, 0)
                End If
                ' Tables(0) holds the rows for the main section, and Tables(1) holds the
                ' unknown-article rows printed after it.
                dt = ds.Tables(0)
                dtNepoznati = ds.Tables(1)
            ElseIf Z <> 999999999 Then
                If Sort = 1 Or Sort = 2 Or Sort = 4 Then
                    ds = modPCKasa.DajAzbarPromet(MT, Kasa, Format(Datum1, "yyyy-MM-dd"), CDate(Format(Datum2, "yyyy-MM-dd 23:59:59")), 1, 1, 1, Z)
                Else
                    ds = modPCKasa.DajAzbarPromet(MT, Kasa, Format(Datum1, "yyyy-MM-dd"), CDate(Format(Datum2, "yyyy-MM-dd 23:59:59")), 1, 2, 1, Z)
                End If
                dt = ds.Tables(0)
                dtNepoznati = ds.Tables(1)
                ' Drzava "2" uses hard-coded labels; other values use resource strings. The titles
                ' below follow the same rule.
                If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                    p.Print("Št. zaključka (Z):".ToString)
                Else
                    p.Print(My.Resources.Broj_obračuna_Z.ToString)
                End If
                POSDesno(Z.ToString)
                POSCrtaWIN(False)
            ElseIf DatumOD <> "01011000" And DatumDo <> "01011000" Then
                If Sort = 1 Or Sort = 2 Or Sort = 4 Then
                    'ispis po datumu
                    ds = modPCKasa.DajAzbarPromet(MT, Kasa, Format(Datum1, "yyyy-MM-dd"), CDate(Format(Datum2, "yyyy-MM-dd 23:59:59")), 1, 1, 1, 0)
                Else
                    'ispis po datumu
                    ds = modPCKasa.DajAzbarPromet(MT, Kasa, Format(Datum1, "yyyy-MM-dd"), CDate(Format(Datum2, "yyyy-MM-dd 23:59:59")), 1, 2, 1, 0)
                End If
                dt = ds.Tables(0)
                dtNepoznati = ds.Tables(1)
            End If
            If dt Is Nothing Then Exit Sub
            Dim red As Integer
            p.Print()
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                POS_Sredina("AZBAR PROMET", False, myPrinter.ZnakovaUredu, False, False)
            Else
                POS_Sredina(My.Resources.AZBAR_PROMET, False, myPrinter.ZnakovaUredu, False, False)
            End If

            POSCrtaWIN(False)

            ' Each column is right-aligned by subtracting the text width from its right edge at
            ' 2600, 3100 or 3600. The row values below use the same edges, so they line up under
            ' these headers.
            p.CurrentX = 2600 - p.TextWidth("PRO.")
            p.Write("PRO.")
            p.CurrentX = 3100 - p.TextWidth("OTV.")
            p.Write("OTV.")
            p.CurrentX = 3600 - p.TextWidth("IST.")
            p.Write("IST.")
            POSDesno("RAZ.")
            POSCrtaWIN(False)
            Dim IDBroj As Int64
            IDBroj = 0

            Dim EANNaObracunu As Boolean = False
            ' With Sort 4 the EAN flag stays False, so EAN codes are never printed.
            If Sort <> 4 Then
                If GetSetting(myEXEname, "Param", "IspisiEANNaObracunu", "0") = "1" Then
                    EANNaObracunu = True
                Else
                    EANNaObracunu = False
                End If
            End If

            For red = 0 To dt.Rows.Count - 1
                ' Sort 3 prints a department heading before the first row and whenever Odjel
                ' differs from the previous row. For Odjel values 5, 5, 7, headings are printed
                ' before rows 0 and 2. Rows that are not grouped by Odjel would produce repeated
                ' headings.
                If Sort = 3 Then
                    If red = 0 Then
                        IDBroj = dt.Rows(0)("Odjel")
                        IspisOdjeliWIN(Naslov, IDBroj)
                    Else
                        If dt.Rows(red)("Odjel") <> IDBroj Then
                            IspisOdjeliWIN(Naslov, dt.Rows(red)("Odjel"))
                        End If
                        IDBroj = dt.Rows(red)("Odjel")
                    End If
                End If
                Dim EAN As String = ""
                If EANNaObracunu = True And Sort <> 4 Then
                    If IsDBNull(dt.Rows(red).Item("EAN")) Then
                        EAN = ""
                    Else
                        EAN = (dt.Rows(red).Item("EAN"))
                    End If
                    ' A code longer than 4 characters is printed on its own line after the
                    ' quantities. A shorter code prefixes the name, and the name is cut so that
                    ' code, space and name fit 20 characters. For EAN "123", 20 − 3 − 1 leaves 16
                    ' characters of name.
                    If Len(EAN) > 4 Then
                        p.Write(Mid(IIf(IsDBNull(dt.Rows(red).Item("Naziv")), "???", dt.Rows(red).Item("Naziv")), 1, 20).ToString)
                    Else
                        p.Write(EAN & " " & (Mid(IIf(IsDBNull(dt.Rows(red).Item("Naziv")), "???", dt.Rows(red).Item("Naziv")), 1, 20 - Len(EAN) - 1)).ToString)
                    End If
                Else
                    p.Write((Mid(IIf(IsDBNull(dt.Rows(red).Item("Naziv")), "???", dt.Rows(red).Item("Naziv")), 1, 20)).ToString)
                End If

                ' PadLeft(4) gives values a minimum width of four characters. Longer values are
                ' not truncated and extend further left from the column edge.
                p.CurrentX = 2600 - p.TextWidth(dt.Rows(red).Item("Kol").ToString.PadLeft(4))
                p.Write(dt.Rows(red).Item("Kol").ToString.PadLeft(4))
                p.CurrentX = 3100 - p.TextWidth(dt.Rows(red).Item("KolNar").ToString.PadLeft(4))
                p.Write(dt.Rows(red).Item("KolNar").ToString.PadLeft(4))
                p.CurrentX = 3600 - p.TextWidth(dt.Rows(red).Item("KolAz").ToString.PadLeft(4))
                p.Write(dt.Rows(red).Item("KolAz").ToString.PadLeft(4))
                POSDesno(dt.Rows(red).Item("Razlika").ToString)
                If EANNaObracunu = True And Sort <> 4 Then
                    If Len(EAN) > 4 Then
                        p.Print(EAN)
                    End If
                End If
            Next

            ' dtNepoznati was set in the same branch that set dt, so it is not Nothing here. An
            ' empty table ends the report without the second section.
            If dtNepoznati.Rows.Count = 0 Then Exit Sub
            dt = dtNepoznati
            p.Print()
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "2" Then
                POS_Sredina("AZBAR PROMET - NEPOZNATI ARTIKLI", False, myPrinter.ZnakovaUredu, False, False)
            Else
                POS_Sredina(My.Resources.AZBAR_PROMET_NEPOZNATI_ARTIKLI, False, myPrinter.ZnakovaUredu, False, False)
            End If


            POSCrtaWIN(False)
            p.CurrentX = 3100 - p.TextWidth("NLU.")
            p.Write("NLU.")
            p.CurrentX = 3600 - p.TextWidth("SIZ.")
            p.Write("SIZ.")
            POSDesno("IST.")
            POSCrtaWIN(False)

            For red = 0 To dt.Rows.Count - 1
                ' Names may take 30 characters here, because this section has only two positioned
                ' columns plus the right-aligned one.
                p.Write(Mid(IIf(IsDBNull(dt.Rows(red).Item("Naziv")), "???", dt.Rows(red).Item("Naziv")), 1, 30).ToString)
                p.CurrentX = 3100 - p.TextWidth(dt.Rows(red).Item("azNlu").ToString.PadLeft(4))
                p.Write(dt.Rows(red).Item("azNlu").ToString.PadLeft(4))
                p.CurrentX = 3600 - p.TextWidth(dt.Rows(red).Item("azSize").ToString.PadLeft(4))
                p.Write(dt.Rows(red).Item("azSize").ToString.PadLeft(4))
                POSDesno(dt.Rows(red).Item("KolAz").ToString)
            Next
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_AZBAR_PROMET & vbNewLine & vbNewLine & ex.Message, My.Resources.Greška, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Appends the label and the amount, padded on the left to the printer's line width, then a
    ''' dash line of the same width. PadLeft does not truncate, so a longer text runs past the
    ''' width. For mIznos 1234.5 the amount is formatted as 1,234.50, using the current culture's
    ''' separators.
    ''' </summary>
    Function IspisSveukupno(ByVal str As String, ByVal mIznos As Decimal) As String
        Dim i As Integer
        str = str & (My.Resources.SVEUKUPNO_HOTEL & Format(mIznos, "#,##0.00")).ToString.PadLeft(myPrinter.ZnakovaUredu) & vbNewLine

        For i = 1 To myPrinter.ZnakovaUredu
            str = str & "-"
        Next i
        str = str & vbNewLine

        Return str
    End Function
End Module
