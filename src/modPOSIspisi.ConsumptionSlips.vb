' Builds and prints consumption confirmation slips: one for a table, with the guest's details read
' from the Gosti table, and one for parking consumption. Each text variant collects the whole slip
' in a string buffer. The buffer holds an optional ESCLadica sequence, the company header, a
' register and timestamp line, and a centred title between rules of ZnakovaUredu "=" characters.
' Item rows, totals and the Trailer and KrajIspisa output follow, and the buffer goes to POSIspis
' in one final call. IspisKonzumacijeParking checks two settings first, and when RacuniRAWIspis is
' "0" it hands its arguments to IspisKonzumacijeParkingWIN, which writes through p.
Partial Module modPOSIspisi

    ''' <summary>
    ''' mUkNarudzba and mSveukupno are printed exactly as passed in, not computed from the rows of
    ''' mTable.
    ''' </summary>
    Public Sub IspisKonzumacijeGostSpavaKodDrugoga(ByVal mTable As DataTable, ByVal mIDGosta As Long, ByVal mUkNarudzba As Decimal, ByVal mSveukupno As Decimal, ByVal mStol As Integer)
        Dim mKum As String = ""
        Dim dtGost As DataTable = Nothing
        ' The setting defaults to "1", so unless it is changed the ESCLadica sequence leads the
        ' buffer. The Else branch leaves the buffer as it is.
        If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then mKum &= ESC2String(myPrinter.ESCLadica) Else mKum = mKum
        ' The drawer sequence and the header are built before the Try, so a failure here is not
        ' caught by the handler below.
        mKum &= POSIspis(ZaglavljeFirme(-1, False, False, False, False), True, "")
        Try
            ' An empty table ends the method before anything is sent, so the header built above is
            ' discarded.
            If mTable.Rows.Count = 0 Then mTable = Nothing : Exit Sub
            ' The register number is padded to 5 characters and the date text is left-padded to
            ' 26, which keeps the timestamp aligned at the right of the row.
            mKum &= My.Resources.Kasa & (GetSetting(myEXEname, "Param", "BrKase", "0")).ToString.PadRight(5) & (My.Resources.Datum & Format(Now, "dd.MM.yyyy HH:mm:ss")).ToString.PadLeft(26) & vbLf
            ' The rule is exactly ZnakovaUredu characters long, so it spans the printer row.
            For i As Integer = 1 To myPrinter.ZnakovaUredu
                mKum &= "="
            Next
            mKum &= vbLf & vbLf
            mKum &= POS_Sredina(My.Resources._POTVRDA_KONZUMACIJE, False, myPrinter.ZnakovaUredu, False, False) & vbLf
            For i As Integer = 1 To myPrinter.ZnakovaUredu
                mKum &= "="
            Next
            mKum &= vbLf & vbLf
            mKum &= My.Resources.STOL3 & mStol & vbLf & vbLf
            ' Only the first matching guest row is used. With no match the address block is
            ' skipped and the slip still prints.
            dtGost = SelectResult("Select * from Gosti where ID=" & mIDGosta, False, Nothing)
            If dtGost.Rows.Count > 0 Then
                mKum &= dtGost.Rows(0)("ImeGosta") & vbLf
                mKum &= dtGost.Rows(0)("Adresa") & ", " & dtGost.Rows(0)("PTT") & " " & dtGost.Rows(0)("Grad") & vbLf
                mKum &= dtGost.Rows(0)("Drzava") & vbLf
                mKum &= My.Resources.TEL & dtGost.Rows(0)("Tel1") & "," & dtGost.Rows(0)("Fax") & vbLf
                mKum &= My.Resources.OIB1 & dtGost.Rows(0)("PB") & vbLf & vbLf
            End If
            mKum &= My.Resources.NAZIV_ARTIKLA_KOLIČINA_CIJENA
            For i As Integer = 1 To myPrinter.ZnakovaUredu
                mKum &= "="
            Next
            mKum &= vbLf
            For i As Integer = 0 To mTable.Rows.Count - 1
                ' Each item row is 20 + 1 + 10 + 1 + 10 = 42 characters. The name is cut to 20 by
                ' Mid and right-padded, the quantity gets three decimals (2.5 gives "2.500") and
                ' the price gets two.
                mKum &= Mid(mTable.Rows(i)("Naziv1"), 1, 20).ToString.PadRight(20, " ") & " " &
                    Format(mTable.Rows(i)("Kolicina1"), "#,##0.000").ToString.PadLeft(10) & " " &
                    Format(mTable.Rows(i)("Cijena1"), "#,##0.00").ToString.PadLeft(10) & vbLf
            Next
            For i As Integer = 1 To myPrinter.ZnakovaUredu
                mKum &= "="
            Next
            mKum &= vbLf
            ' The amount is padded to 10 and then to ZnakovaUredu - 17. With 42 columns that is
            ' 25, so after a 17-character label the amount ends at the last column. The next line
            ' uses 11 the same way for its label.
            mKum &= My.Resources.UKUPNO_NARUDŽBA & Format(mUkNarudzba, "#,##0.00").ToString.PadLeft(10, " ").PadLeft(myPrinter.ZnakovaUredu - 17) & vbLf
            mKum &= My.Resources.SVEUKUPNO & Format(mSveukupno, "#,##0.00").ToString.PadLeft(10, " ").PadLeft(myPrinter.ZnakovaUredu - 11) & vbLf

            mKum &= vbLf
            mKum &= vbLf
            mKum &= vbLf

            mKum &= POSIspis(Trailer(True, False, "", False, 0), True, "")
            mKum &= POSIspis(KrajIspisa(), True, "")
            ' Only this call receives the assembled slip; everything before it just grows the
            ' buffer.
            POSIspis(mKum, False, "")

        Catch ex As Exception
            ' The error is shown with the exception message and is not rethrown, so the caller
            ' cannot tell that printing failed.
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_KONZUMACIJE & vbCrLf & ex.Message, My.Resources.POTVRDA_KONZUMACIJE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Reached from IspisKonzumacijeParking when RacuniRAWIspis is "0". The layout is written
    ''' through p calls instead of the text buffer used by the other methods.
    ''' </summary>
    Public Sub IspisKonzumacijeParkingWIN(ByVal dt As DataTable, ByVal mStol As Integer, ByVal mOperater As String)
        Dim mKum As String = ""
        Dim dtKonz As DataTable = dt
        ' Empty input returns before any output, including the drawer sequence.
        If dtKonz.Rows.Count = 0 Then
            Exit Sub
        End If
        If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then mKum &= ESC2String(myPrinter.ESCLadica) Else mKum = mKum
        mKum &= POSIspis(ZaglavljeFirme(-1, False, False, False, False), True, "")
        Dim mSveukupno As Decimal

        Try
            p.Write(My.Resources.Kasa & (GetSetting(myEXEname, "Param", "BrKase", "0")).ToString.PadRight(5))
            POSDesno(My.Resources.Datum & Format(Now, "dd.MM.yyyy HH:mm:ss"))
            p.Print(My.Resources.Konobar1 & mOperater)
            POSCrtaWIN(True)

            mKum &= POS_Sredina(My.Resources._POTVRDA_KONZUMACIJE, False, myPrinter.ZnakovaUredu, False, False) & vbLf

            POSCrtaWIN(True)
            p.Print(My.Resources.STOL3 & mStol)
            p.Write(My.Resources.NAZIV_ARTIKLA)
            ' The quantity header starts at CurrentX 2200, while the row quantities below start at
            ' 2400.
            p.CurrentX = 2200
            p.Write(My.Resources.KOLIČINA1)
            POSDesno(My.Resources.CIJENA)
            POSCrtaWIN(True)
            mSveukupno = 0

            For i As Integer = 0 To dtKonz.Rows.Count - 1
                p.Write(dtKonz.Rows(i)("Naziv"))
                p.CurrentX = 2400
                p.Write(Format(dtKonz.Rows(i)("Kolicina"), "#,##0.000").ToString)
                POSDesno(Format(dtKonz.Rows(i)("Cijena"), "#,##0.00").ToString)
                ' The total sums the Iznos column rather than quantity times price. For example,
                ' rows with Iznos 10.00 and 5.50 give 15.50.
                mSveukupno += dtKonz.Rows(i)("Iznos")
            Next

            POSCrtaWIN(True)
            ' Bold is switched on for the grand-total line only and switched off right after it.
            p.FontBold = True
            p.Write(My.Resources.SVEUKUPNO0)
            POSDesno(Format(mSveukupno, "#,##0.00").ToString)
            p.FontBold = False
            mKum &= POSIspis(Trailer(True, False, "", False, 0), True, "")
            mKum &= POSIspis(KrajIspisa(), True, "")

            ' EndDoc closes the p output once all rows and the total are written.
            p.EndDoc()
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_KONZUMACIJE & vbCrLf & ex.Message, My.Resources.POTVRDA_KONZUMACIJE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Public Sub IspisKonzumacijeParking(ByVal dt As DataTable, ByVal mStol As Integer, ByVal mOperater As String)
        ' With BezIspisaPotvrdeParking set to "1" no slip is produced at all. This check runs
        ' before the RAW/WIN choice, so it covers both paths.
        If (GetSetting(myEXEname, "Param", "BezIspisaPotvrdeParking", "0") = "1") Then Exit Sub
        ' RacuniRAWIspis defaults to "1", so only an explicit "0" switches to the WIN variant.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then IspisKonzumacijeParkingWIN(dt, mStol, mOperater) : Exit Sub

        Dim mKum As String = ""
        Dim dtKonz As DataTable = dt
        If dtKonz.Rows.Count = 0 Then
            Exit Sub
        End If
        If GetSetting(myEXEname, "Param", "OtvaranjeLadiceNakonIspisa", "1") = "1" Then mKum &= ESC2String(myPrinter.ESCLadica) Else mKum = mKum
        mKum &= POSIspis(ZaglavljeFirme(-1, False, False, False, False), True, "")
        Dim mSveukupno As Decimal

        Try

            mKum &= My.Resources.Kasa & (GetSetting(myEXEname, "Param", "BrKase", "0")).ToString.PadRight(5) & (My.Resources.Datum & Format(Now, "dd.MM.yyyy HH:mm:ss")).ToString.PadLeft(26) & vbLf

            mKum &= My.Resources.Konobar1 & mOperater & vbLf
            For i As Integer = 1 To myPrinter.ZnakovaUredu
                mKum &= "="
            Next
            mKum &= vbLf & vbLf
            mKum &= POS_Sredina(My.Resources._POTVRDA_KONZUMACIJE, False, myPrinter.ZnakovaUredu, False, False) & vbLf
            For i As Integer = 1 To myPrinter.ZnakovaUredu
                mKum &= "="
            Next

            mKum &= vbLf & vbLf
            mKum &= My.Resources.STOL3 & mStol & vbLf & vbLf

            ' The header labels use the same 20/10/10 widths as the item rows, so the columns line
            ' up.
            mKum &= My.Resources.NAZIV_ARTIKLA.ToString.PadRight(20, " ") & " " & My.Resources.KOLIČINA1.ToString.PadLeft(10) & " " &
                My.Resources.CIJENA.ToString.PadLeft(10) & vbLf

            For i As Integer = 1 To myPrinter.ZnakovaUredu
                mKum &= "="
            Next

            mKum &= vbLf
            mSveukupno = 0
            For i As Integer = 0 To dtKonz.Rows.Count - 1
                mKum &= Mid(dtKonz.Rows(i)("Naziv"), 1, 20).ToString.PadRight(20, " ") & " " &
                    Format(dtKonz.Rows(i)("Kolicina"), "#,##0.000").ToString.PadLeft(10) & " " &
                    Format(dtKonz.Rows(i)("Cijena"), "#,##0.00").ToString.PadLeft(10) & vbLf
                ' This is the same Iznos-based total as in the WIN variant.
                mSveukupno += dtKonz.Rows(i)("Iznos")
            Next

            For i As Integer = 1 To myPrinter.ZnakovaUredu
                mKum &= "="
            Next

            mKum &= vbLf
            ' Only the grand total is printed here; unlike the guest slip, there is no separate
            ' order subtotal line.
            mKum &= My.Resources.SVEUKUPNO & Format(mSveukupno, "#,##0.00").ToString.PadLeft(10, " ").PadLeft(myPrinter.ZnakovaUredu - 11) & vbLf

            mKum &= POSIspis(Trailer(True, False, "", False, 0), True, "")
            mKum &= POSIspis(KrajIspisa(), True, "")
            POSIspis(mKum, False, "")
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU_KONZUMACIJE & vbCrLf & ex.Message, My.Resources.POTVRDA_KONZUMACIJE, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

End Module
