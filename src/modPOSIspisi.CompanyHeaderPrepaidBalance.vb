' Builds the raw text that goes to the receipt printer for two printouts: the company header, with
' the card holder's discount and balance block for a given bill, and a standalone statement of a
' prepaid card's balance. Both functions first check a stored setting and, when raw printing is
' off, hand the job to ZaglavljeFirmeWIN or PrepaidStanjeWIN and return an empty string. Otherwise
' they send the Init bytes to the printer at once through POSIspis. They then use the shared
' Hea1–Hea5 lines and BoldHea flags to build a string sized to myPrinter.ZnakovaUredu. Any
' exception makes either function return an empty string.
Imports System.Data.OleDb
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Data.Odbc
Imports System.Net.Mail
Imports LibUsbDotNet
Imports LibUsbDotNet.Main
Imports System.Security.Cryptography
Imports BigInteger
Imports DevExpress.XtraPrinting.Native
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraReports.Extensions
Imports DevExpress.Data
Imports DevExpress.Printing.Core.Native
Imports DevExpress.Pdf
Imports System.Drawing.Drawing2D
Imports SmartPOS.FiskalizacijaLib
Imports CROFiskalDLL
Imports SmartFiskalSLO
Imports Ionic

Partial Module modPOSIspisi

    ''' <summary>
    ''' Header lines printed after Hea1 by both functions, in order; a line with zero length is left
    ''' out, but its bold or unbold escape is still emitted.
    ''' </summary>
    Public Hea2 As String
    Public Hea3 As String
    Public Hea4 As String
    Public Hea5 As String
    ''' <summary>
    ''' Each flag picks the escape sent just before the matching Hea line, so it sets the weight of
    ''' that line only.
    ''' </summary>
    Public BoldHea2 As Boolean
    Public BoldHea3 As Boolean
    Public BoldHea4 As Boolean
    Public BoldHea5 As Boolean

    ''' <summary>
    ''' Returns the header text for bill idracuna, or an empty string when the WIN path printed it
    ''' or an error occurred; the caller is expected to print the returned string.
    ''' </summary>
    Function ZaglavljeFirme(Optional ByVal idracuna As Int64 = -1, Optional ByVal IspisPonudeRaw As Boolean = False, Optional ByVal Virman As Boolean = False, Optional ByVal EtranetPrepaidUplata As Boolean = False, Optional ByVal Narudzba As Boolean = False) As String

        Dim result As String
        Dim result_firma As String
        Dim a As Integer

        ' Orders are routed by NarudzbeRAWIspis and everything else by RacuniRAWIspis, except that
        ' a raw offer printout (IspisPonudeRaw) always stays on the raw path; a missing setting
        ' defaults to "1", which also means raw.
        If Not Narudzba Then
            If Not IspisPonudeRaw Then
                If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
                    ZaglavljeFirmeWIN(idracuna, Virman, EtranetPrepaidUplata)
                    Return ""
                End If
            End If
        Else
            If GetSetting(myEXEname, "Param", "NarudzbeRAWIspis", "1") = "0" Then
                ZaglavljeFirmeWIN(idracuna, Virman, EtranetPrepaidUplata)
                Return ""
            End If
        End If

        Try
            result_firma = ""

            ' Init is written straight to the printer rather than added to the result, so it comes
            ' out before anything the caller prints; UBound > 0 means an array with a single byte
            ' is not sent.
            If UBound(Init) > 0 Then
                Dim zs As String = ""
                For i As Int32 = 0 To UBound(Init)
                    zs = zs & Chr(Init(i))
                Next
                POSIspis(zs, True, "")
            End If

            ' The logo escape, when enabled, starts the string, so the = assignment here resets
            ' whatever came before.
            If GetSetting(myEXEname, "Param", "Logo", "0") = "1" Then
                result_firma = ESC2String(myPrinter.ESCLogo)
            Else
                result_firma = ""
            End If


            ' Bold or unbold is set before each header line, so one line's weight never carries
            ' into the next.
            If BoldHea1 Then
                result_firma = result_firma + ESC2String(myPrinter.ESCBold)
            Else
                result_firma = result_firma + ESC2String(myPrinter.ESCUnBold)
            End If

            If Len(Hea1) > 0 Then
                result_firma = result_firma + POS_Sredina(Hea1, BoldHea1, myPrinter.ZnakovaUredu, IspisPonudeRaw, Narudzba) + vbLf
            End If

            If BoldHea2 Then
                result_firma = result_firma + ESC2String(myPrinter.ESCBold)
            Else
                result_firma = result_firma + ESC2String(myPrinter.ESCUnBold)
            End If
            If Len(Hea2) > 0 Then
                result_firma = result_firma + POS_Sredina(Hea2, BoldHea2, myPrinter.ZnakovaUredu, IspisPonudeRaw, Narudzba) + vbLf
            End If

            If BoldHea3 Then
                result_firma = result_firma + ESC2String(myPrinter.ESCBold)
            Else
                result_firma = result_firma + ESC2String(myPrinter.ESCUnBold)
            End If
            If Len(Hea3) > 0 Then
                result_firma = result_firma + POS_Sredina(Hea3, BoldHea3, myPrinter.ZnakovaUredu, IspisPonudeRaw, Narudzba) + vbLf
            End If

            If BoldHea4 Then
                result_firma = result_firma + ESC2String(myPrinter.ESCBold)
            Else
                result_firma = result_firma + ESC2String(myPrinter.ESCUnBold)
            End If
            If Len(Hea4) > 0 Then
                result_firma = result_firma + POS_Sredina(Hea4, BoldHea4, myPrinter.ZnakovaUredu, IspisPonudeRaw, Narudzba) + vbLf
            End If

            If BoldHea5 Then
                result_firma = result_firma + ESC2String(myPrinter.ESCBold)
            Else
                result_firma = result_firma + ESC2String(myPrinter.ESCUnBold)
            End If
            If Len(Hea5) > 0 Then
                result_firma = result_firma + POS_Sredina(Hea5, BoldHea5, myPrinter.ZnakovaUredu, IspisPonudeRaw, Narudzba) + vbLf
            End If

            ' Turns bold off only when Hea5 left it on; otherwise the last escape sent was already
            ' unbold.
            If BoldHea5 Then
                result_firma = result_firma + ESC2String(myPrinter.ESCUnBold)
            End If


            ' For Virman printouts, up to three account lines follow the header, each passed
            ' through POS_Sredina without bold.
            If Virman Then
                If Len(mIban) > 0 Then
                    result_firma = result_firma + POS_Sredina(mIban, False, myPrinter.ZnakovaUredu, False, False) + vbLf
                End If
                If Len(mIban2) > 0 Then
                    result_firma = result_firma + POS_Sredina(mIban2, False, myPrinter.ZnakovaUredu, False, False) + vbLf
                End If
                If Len(mIban3) > 0 Then
                    result_firma = result_firma + POS_Sredina(mIban3, False, myPrinter.ZnakovaUredu, False, False) + vbLf
                End If
            End If

            ' Separator of ZnakovaUredu '=' characters with no trailing line feed; the partner
            ' block opens with vbLf, and when there is no partner the final vbLf ends the line.
            For a = 1 To myPrinter.ZnakovaUredu
                result_firma = result_firma + "="
            Next

            If Not IspisPonudeRaw Then
                ' Len of an Int64 is its storage size, so this branch runs for any id: the id is
                ' swapped for RacuniG.IDOrg when that row exists, so later lookups use the IDOrg
                ' value.
                If Len(idracuna) < 15 Then
                    Dim cnt As DataTable
                    cnt = SelectResult("select IDOrg from RacuniG where ID=" & idracuna, False, Nothing)
                    If cnt.Rows.Count > 0 Then
                        idracuna = cnt.Rows(0).Item("IDOrg")
                    End If
                End If

                Dim rstPartner As DataTable
                ' The card block is printed only when racuni_popusti has a row for the bill; only
                ' the first row is used.
                rstPartner = SelectResult("select * from racuni_popusti where id_racuna=" & idracuna, False, Nothing)
                If rstPartner.Rows.Count > 0 Then
                    Dim rsPartnrAddress As DataTable
                    rsPartnrAddress = Nothing

                    Dim p_PB As String
                    Dim p_Address As String
                    Dim p_PTT As String
                    Dim p_Drzava As String
                    p_PB = ""
                    p_Address = ""
                    p_PTT = ""
                    p_Drzava = ""

                    ' Address lookup errors, such as a null id_Partnera, are swallowed, so the
                    ' four address lines are dropped and the rest of the block still prints.
                    Try
                        If Len(rstPartner.Rows(0).Item("id_Partnera")) > 0 Then
                            If rstPartner.Rows(0).Item("id_Partnera") <> 0 And Not IsDBNull(rstPartner.Rows(0).Item("id_Partnera")) Then
                                rsPartnrAddress = SelectResult("Select PB,Adresa,PTT,Grad,Drzava from Adresar where VanjskiID='" & Replace(CStr(rstPartner.Rows(0).Item("id_Partnera")), "'", "''") & "'", False, Nothing)
                                If rsPartnrAddress.Rows.Count > 0 Then
                                    p_PB = rsPartnrAddress.Rows(0).Item("PB")
                                    p_Address = rsPartnrAddress.Rows(0).Item("Adresa")
                                    p_PTT = rsPartnrAddress.Rows(0).Item("PTT") & " " & rsPartnrAddress.Rows(0).Item("Grad")
                                    p_Drzava = rsPartnrAddress.Rows(0).Item("Drzava")
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    ' Each value is right-aligned in ZnakovaUredu - 17 columns and then cut by Mid
                    ' to that width, keeping its start; at width 40 a field is 23 characters.
                    result_firma = result_firma + vbLf + My.Resources.Tvrtka_nositelj0 + Mid(rstPartner.Rows(0).Item("ime_tvrtke").ToString.PadLeft(myPrinter.ZnakovaUredu - 17), 1, myPrinter.ZnakovaUredu - 17) + vbLf
                    ' rsPartnrAddress stays Nothing when the partner id is zero or the lookup
                    ' failed, so this check guards the address lines.
                    If Not IsNothing(rsPartnrAddress) Then
                        If rsPartnrAddress.Rows.Count > 0 Then
                            result_firma = result_firma + My.Resources.OIB0 + Mid(p_PB.ToString.PadLeft(myPrinter.ZnakovaUredu - 17), 1, myPrinter.ZnakovaUredu - 17) + vbLf
                            result_firma = result_firma + My.Resources.Adresa0 + Mid(p_Address.ToString.PadLeft(myPrinter.ZnakovaUredu - 17), 1, myPrinter.ZnakovaUredu - 17) + vbLf
                            result_firma = result_firma + My.Resources.Grad1 + Mid(p_PTT.ToString.PadLeft(myPrinter.ZnakovaUredu - 17), 1, myPrinter.ZnakovaUredu - 17) + vbLf
                            result_firma = result_firma + My.Resources.Država0 + Mid(p_Drzava.ToString.PadLeft(myPrinter.ZnakovaUredu - 17), 1, myPrinter.ZnakovaUredu - 17) + vbLf
                        End If
                    End If
                    result_firma = result_firma + My.Resources.Ime0 + Mid(rstPartner.Rows(0).Item("ime_osobe").ToString.PadLeft(myPrinter.ZnakovaUredu - 17), 1, myPrinter.ZnakovaUredu - 17) + vbLf

                    ' The heading appears only if at least one of the three discounts is positive;
                    ' each discount line below is tested separately.
                    If rstPartner.Rows(0).Item("prepaid_popust") > 0 Or rstPartner.Rows(0).Item("loyalty_popust") > 0 Or rstPartner.Rows(0).Item("poseban_popust") > 0 Then
                        result_firma = result_firma + "POPUSTI PO KARTICI:" & vbLf
                    End If
                    If rstPartner.Rows(0).Item("prepaid_popust") > 0 Then
                        ' The 17 subtracted matches the 17-character label; at width 40 a 5 %
                        ' discount becomes "5.00000 %" (9 characters) padded to 23. PadLeft does
                        ' not truncate, so longer values overrun the line.
                        result_firma = result_firma + "Prepaid popust : " + (Format(rstPartner.Rows(0).Item("prepaid_popust"), "#,##0.00000") + " %").ToString.PadLeft(myPrinter.ZnakovaUredu - 17) + vbLf
                    End If
                    If rstPartner.Rows(0).Item("loyalty_popust") > 0 Then
                        result_firma = result_firma + "Loyalty popust : " + (Format(rstPartner.Rows(0).Item("loyalty_popust"), "#,##0.00000") + " %").ToString.PadLeft(myPrinter.ZnakovaUredu - 17) + vbLf
                    End If
                    If rstPartner.Rows(0).Item("poseban_popust") > 0 Then
                        ' The special discount prints its name and period as stored, and the
                        ' percentage is right-aligned in ZnakovaUredu - 25 columns after the
                        ' period text.
                        result_firma = result_firma & rstPartner.Rows(0).Item("poseban_popust_naziv") & vbLf & rstPartner.Rows(0).Item("poseban_popust_period") & (Format(rstPartner.Rows(0).Item("poseban_popust"), "#,##0.00000") + " %").ToString.PadLeft(myPrinter.ZnakovaUredu - 25) & vbLf
                    End If
                    ' Old and new balances appear only when SaldoOld is positive; a zero or
                    ' negative old balance hides both lines.
                    If rstPartner.Rows(0).Item("SaldoOld") > 0 Then
                        result_firma = result_firma + My.Resources.Stari_saldo0 + (Format(rstPartner.Rows(0).Item("SaldoOld"), "#,##0.00") + " kn").ToString.PadLeft(myPrinter.ZnakovaUredu - 17) + vbLf
                        result_firma = result_firma + My.Resources.Novi_saldo0 + (Format(rstPartner.Rows(0).Item("SaldoNew"), "#,##0.00") + " kn").ToString.PadLeft(myPrinter.ZnakovaUredu - 17) + vbLf
                    End If
                    For a = 1 To myPrinter.ZnakovaUredu
                        result_firma = result_firma + "="
                    Next
                    result_firma = result_firma + vbLf

                    ' The labels here are 24 characters, hence ZnakovaUredu - 24 for the amount;
                    ' these monthly totals print whenever a card row exists.
                    result_firma = result_firma + "Potrošnja prošli mjesec:" + (Format(rstPartner.Rows(0).Item("CardMonthBeforeSum"), "#,##0.00") + " kn").ToString.PadLeft(myPrinter.ZnakovaUredu - 24) + vbLf
                    result_firma = result_firma + "Potrošnja tekući mjesec:" + (Format(rstPartner.Rows(0).Item("CardMonthSum"), "#,##0.00") + " kn").ToString.PadLeft(myPrinter.ZnakovaUredu - 24) + vbLf

                    For a = 1 To myPrinter.ZnakovaUredu
                        result_firma = result_firma + "="
                    Next

                End If
            End If

            ' Every path that reaches this line ends the text with a line feed.
            result = result_firma + vbLf
        Catch ex As Exception
            result = ""
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns the prepaid card statement from row 0 of mTablePrepaid, optionally preceded by the
    ''' company header, or an empty string on the WIN path or on error.
    ''' </summary>
    Function PrepaidStanje(ByVal mTablePrepaid As DataTable, Optional ByVal ispis_headera As Boolean = True) As String

        Dim result As String
        Dim result_firma As String
        Dim a As Integer

        ' Only RacuniRAWIspis is checked here; there is no separate setting for this printout.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            PrepaidStanjeWIN(mTablePrepaid, ispis_headera)
            Return ""
        End If

        Try
            result_firma = ""

            ' With ispis_headera False, the Init bytes, logo and Hea lines are skipped and the
            ' text starts with the separator.
            If ispis_headera = True Then
                If UBound(Init) > 0 Then
                    Dim zs As String = ""
                    For i As Int32 = 0 To UBound(Init)
                        zs = zs & Chr(Init(i))
                    Next
                    POSIspis(zs, True, "")
                End If

                If GetSetting(myEXEname, "Param", "Logo", "0") = "1" Then
                    result_firma = ESC2String(myPrinter.ESCLogo)
                Else
                    result_firma = ""
                End If


                If BoldHea1 Then
                    result_firma = result_firma + ESC2String(myPrinter.ESCBold)
                Else
                    result_firma = result_firma + ESC2String(myPrinter.ESCUnBold)
                End If

                If Len(Hea1) > 0 Then
                    ' Unlike ZaglavljeFirme, the raw offer and order flags are always passed as
                    ' False.
                    result_firma = result_firma + POS_Sredina(Hea1, BoldHea1, myPrinter.ZnakovaUredu, False, False) + vbLf
                End If

                If BoldHea2 Then
                    result_firma = result_firma + ESC2String(myPrinter.ESCBold)
                Else
                    result_firma = result_firma + ESC2String(myPrinter.ESCUnBold)
                End If
                If Len(Hea2) > 0 Then
                    result_firma = result_firma + POS_Sredina(Hea2, BoldHea2, myPrinter.ZnakovaUredu, False, False) + vbLf
                End If

                If BoldHea3 Then
                    result_firma = result_firma + ESC2String(myPrinter.ESCBold)
                Else
                    result_firma = result_firma + ESC2String(myPrinter.ESCUnBold)
                End If
                If Len(Hea3) > 0 Then
                    result_firma = result_firma + POS_Sredina(Hea3, BoldHea3, myPrinter.ZnakovaUredu, False, False) + vbLf
                End If

                If BoldHea4 Then
                    result_firma = result_firma + ESC2String(myPrinter.ESCBold)
                Else
                    result_firma = result_firma + ESC2String(myPrinter.ESCUnBold)
                End If
                If Len(Hea4) > 0 Then
                    result_firma = result_firma + POS_Sredina(Hea4, BoldHea4, myPrinter.ZnakovaUredu, False, False) + vbLf
                End If

                If BoldHea5 Then
                    result_firma = result_firma + ESC2String(myPrinter.ESCBold)
                Else
                    result_firma = result_firma + ESC2String(myPrinter.ESCUnBold)
                End If
                If Len(Hea5) > 0 Then
                    result_firma = result_firma + POS_Sredina(Hea5, BoldHea5, myPrinter.ZnakovaUredu, False, False) + vbLf
                End If

                If BoldHea5 Then
                    result_firma = result_firma + ESC2String(myPrinter.ESCUnBold)
                End If
            End If

            For a = 1 To myPrinter.ZnakovaUredu
                result_firma = result_firma + "="
            Next

            ' When no table is given, only the separator and the footer are returned. A table with
            ' no rows makes Rows(0) throw, which returns an empty string.
            If Not IsNothing(mTablePrepaid) Then
                result_firma = result_firma + vbLf + POS_Sredina(My.Resources.STANJE_NA_PREPAID_KARTICI, False, myPrinter.ZnakovaUredu, False, False) + vbLf
                For a = 1 To myPrinter.ZnakovaUredu
                    result_firma = result_firma + "="
                Next
                result_firma = result_firma + vbLf
                ' The print time comes from the local clock at build time, not from the table.
                result_firma = result_firma + My.Resources.Datum2 + Format(DateTime.Now, "dd.MM.yyyy HH:mm").ToString.PadLeft(myPrinter.ZnakovaUredu - 17) + vbLf
                result_firma = result_firma + My.Resources.Tvrtka_nositelj0 + Mid(mTablePrepaid.Rows(0).Item("ImeTvrtke").ToString.PadLeft(myPrinter.ZnakovaUredu - 17), 1, myPrinter.ZnakovaUredu - 17) + vbLf
                result_firma = result_firma + My.Resources.Ime0 + Mid(mTablePrepaid.Rows(0).Item("ImeOsobe").ToString.PadLeft(myPrinter.ZnakovaUredu - 17), 1, myPrinter.ZnakovaUredu - 17) + vbLf
                result_firma = result_firma + vbLf
                ' The 26-character labels leave ZnakovaUredu - 26 columns for the amount, which
                ' has no currency suffix, unlike the balance lines.
                result_firma = result_firma + "Promet tekućeg mjeseca   :" + Format(mTablePrepaid.Rows(0).Item("CardMonthSum"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 26) + vbLf
                result_firma = result_firma + "Promet prethodnog mjeseca:" + Format(mTablePrepaid.Rows(0).Item("CardMonthBeforeSum"), "#,##0.00").ToString.PadLeft(myPrinter.ZnakovaUredu - 26) + vbLf + vbLf
                ' Here the discount heading is always printed, even when every discount is zero.
                result_firma = result_firma + "POPUSTI PO KARTICI:" & vbLf
                If mTablePrepaid.Rows(0).Item("PopustPrepaid") > 0 Then
                    result_firma = result_firma + "Prepaid popust : " + (Format(mTablePrepaid.Rows(0).Item("PopustPrepaid"), "#,##0.00000") + " %").ToString.PadLeft(myPrinter.ZnakovaUredu - 17) + vbLf
                End If
                If mTablePrepaid.Rows(0).Item("PopustLoyality") > 0 Then
                    result_firma = result_firma + "Loyalty popust : " + (Format(mTablePrepaid.Rows(0).Item("PopustLoyality"), "#,##0.00000") + " %").ToString.PadLeft(myPrinter.ZnakovaUredu - 17) + vbLf
                End If
                If mTablePrepaid.Rows(0).Item("PopustSpecial") > 0 Then
                    ' The period is built from SpecPopustOd and SpecPopustDo as dd.MM.yyyy dates
                    ' in parentheses, followed by the percentage padded to ZnakovaUredu - 25.
                    result_firma = result_firma & mTablePrepaid.Rows(0).Item("SpecPopustText") _
                                                & vbLf & _
                                                "(" & Format(mTablePrepaid.Rows(0).Item("SpecPopustOd"), "dd.MM.yyyy") & " - " & Format(mTablePrepaid.Rows(0).Item("SpecPopustDo"), "dd.MM.yyyy") & ")" & (Format(mTablePrepaid.Rows(0).Item("PopustSpecial"), "#,##0.00000") + " %").ToString.PadLeft(myPrinter.ZnakovaUredu - 25) & vbLf
                End If
                ' PopustUk is read from the table as given; this function does not add up the
                ' separate discounts.
                result_firma = result_firma + "Ukupan popust  : " + (Format(mTablePrepaid.Rows(0).Item("PopustUk"), "#,##0.00000") + " %").ToString.PadLeft(myPrinter.ZnakovaUredu - 17) + vbLf + vbLf

                ' The balance line is bracketed by bold and unbold escapes; at width 40 the amount
                ' with its suffix is padded to 13 characters.
                result_firma = result_firma + ESC2String(myPrinter.ESCBold) + "SALDO:" + (Format(mTablePrepaid.Rows(0).Item("SaldoNow"), "#,##0.00") + " kn").ToString.PadLeft(myPrinter.ZnakovaUredu - 27) + ESC2String(myPrinter.ESCUnBold) & vbLf

                For a = 1 To myPrinter.ZnakovaUredu
                    result_firma = result_firma + "="
                Next
            End If

            ' Printers with at least 40 characters per line get the longer footer text; narrower
            ' ones get the shorter one, both passed through POS_Sredina.
            If myPrinter.ZnakovaUredu >= 40 Then
                result_firma = result_firma + POS_Sredina("(c) Sample Vendor  www.vendor.example", False, myPrinter.ZnakovaUredu, False, False)
            Else
                result_firma = result_firma + POS_Sredina("www.vendor.example", False, myPrinter.ZnakovaUredu, False, False)
            End If

            ' The separator before the footer has no line feed, so the footer follows it directly
            ' and a single vbLf ends the text.
            result = result_firma + vbLf
        Catch ex As Exception
            result = ""
        End Try

        Return result

    End Function

End Module
