' Splits text into printable lines, builds a fiscal QR payload and prints an items-by-payment
' report for POS receipts. Text is split in one of two ways: by fixed character count for raw
' printers, or by width measured with a printer-like object's TextWidth. The QR string is
' assembled from a stored receipt row and ends with a digit-sum check digit from Mod10CheckDigit.
' The report reads the RacuniRAWIspis setting to decide whether to build text for raw printing or
' write straight to the printer object p.
Partial Module modPOSIspisi
    ''' <summary>
    ''' Cuts txt into chunks of mlenght characters, and text that already fits comes back as a
    ''' one-element array. The array gets (length+2)\(mlenght-1)+1 entries, which can be more than
    ''' there are chunks: 10 characters with mlenght 4 gives 5 entries, chunks of 4, 4 and 2 fill
    ''' indices 0-2, and indices 3-4 stay Nothing. Any exception, including an mlenght of 1 on
    ''' longer text, returns Nothing.
    ''' </summary>
    Function SplitLinesRAW(ByVal txt As String, ByVal mlenght As Integer) As String()
        'Priprema text-a za ispis na znakovima
        Try
            Dim iz(0) As String

            If txt.Length <= mlenght Then
                iz(0) = txt

                Return iz
            End If

            Dim str As String = txt
            Dim arr((str.Length + 2) \ (mlenght - 1)) As String

            For i As Integer = 0 To (str.Length - 1) Step mlenght
                ' The last chunk takes whatever remains, so it may be shorter than mlenght.
                arr(i \ mlenght) = If(i + mlenght < str.Length, str.Substring(i, mlenght), str.Substring(i, str.Length - i))
            Next
            Return arr
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Word-wraps txt to width W, measured in p's units with p.TextWidth. Lines are stored from
    ''' index 1, and index 0 is never filled. Text that fits and has no carriage return comes back
    ''' unchanged as iz(1).
    ''' </summary>
    Function SplitLinesWIN(ByVal txt As String, ByVal p As Object, ByVal W As Single) As String()
        Dim iz() As String
        Dim j As Integer
        Dim lref As Single = 0
        Dim P1NovaUlaz As String
        Dim len_t As Integer
        Dim len_txt As Integer = Len(txt)

        If p.TextWidth(txt) > W Or InStr(txt, vbCr) > 0 Then
            j = 1
            len_t = 1 'mora biti inicijalizirana
            ReDim iz(len_t)
            Do While j <= len_txt
                P1NovaUlaz = ""
                ' A word is a run of characters above space, and everything at or below space is
                ' handled by the whitespace loop further down.
                Do While j <= len_txt And Mid(txt, j, 1) > " "
                    P1NovaUlaz = P1NovaUlaz & Mid(txt, j, 1)
                    j = j + 1
                Loop
                ' A word that would pass W starts a new line unless the current line is still empty.
                ' A single word wider than W is never split.
                If Trim(iz(len_t)) <> "" AndAlso lref + p.TextWidth(P1NovaUlaz) > W Then
                    len_t = len_t + 1
                    ReDim Preserve iz(len_t)
                    lref = 0
                End If
                iz(len_t) = iz(len_t) & P1NovaUlaz
                ' lref holds the measured width of the current line including its trailing spaces,
                ' so spaces count toward W.
                lref = p.TextWidth(iz(len_t))
                ' CR starts a new line, and LF is ignored, so CRLF gives one break. A tab becomes
                ' one space and other control characters are dropped.
                Do While j <= len_txt And Mid(txt, j, 1) <= " "
                    Select Case Mid(txt, j, 1)
                        Case " "
                            iz(len_t) = iz(len_t) & " "
                            lref = p.TextWidth(iz(len_t))
                        Case vbLf
                        Case vbCr
                            len_t = len_t + 1
                            ReDim Preserve iz(len_t)
                            lref = 0
                        Case Chr(Keys.Tab)
                            iz(len_t) = iz(len_t) & " " ' cini da je na stranici dovoljna širina  za tab - zasada ide prazno mjesto
                            lref = p.TextWidth(iz(len_t))
                    End Select
                    j = j + 1
                Loop
            Loop
        Else
            ReDim iz(1)
            iz(1) = txt
        End If

        ' In the single-line branch len_t is still 0, so this loop is skipped and iz(1) keeps its
        ' surrounding spaces.
        For j = 1 To len_t
            iz(j) = LTrim(RTrim(iz(j)))
        Next

        Return iz
    End Function


    ''' <summary>
    ''' Reads receipt ID from RacuniG, or from MPRGlava when zakljuceni is True, with DatRac
    ''' combining DatumRacuna's date and sat's time. Returns "" when no row matches.
    ''' </summary>
    Public Function FiscalSLO_QR(ByVal ID As Long, Optional ByVal zakljuceni As Boolean = False) As String
        Dim partBARCODE As String = ""
        Dim dtRcT As DataTable = Nothing
        Dim ZKI As String = ""
        Dim DatRac As String = ""
        Dim Corefile As String = ""
        If zakljuceni = False Then
            dtRcT = SelectResult("Select *,CAST(CONVERT(NVARCHAR(10),DatumRacuna,101)+' '+CONVERT(NVARCHAR(8),sat,108) AS DATETIME) DatRac from " & "RacuniG" & " where ID=" & ID, False, Nothing)
        Else
            dtRcT = SelectResult("Select *,CAST(CONVERT(NVARCHAR(10),DatumRacuna,101)+' '+CONVERT(NVARCHAR(8),sat,108) AS DATETIME) DatRac from " & "MPRGlava" & " where ID=" & ID, False, Nothing)
        End If

        If dtRcT.Rows.Count > 0 Then
            Dim HEXdec As String = dtRcT.Rows(0)("ZKI").ToString 'naziv atributa u bazi mora biti ZKI
            Dim DecSTR As String = If(HEXdec <> "", New BigInteger(HEXdec, 16).ToString, "")
            ' The base-16 ZKI, now in decimal, gets up to four leading zeros and is cut to its
            ' rightmost 39 characters: a 37-digit value gains two zeros, while a 34-digit value
            ' ends up 38 long. An empty ZKI leaves this part empty.
            ZKI = If(HEXdec <> "", Right("0000" & DecSTR, 39), "")

            DatRac = Format(dtRcT.Rows(0)("DatRac"), "yyMMddHHmmss")
            ' The payload is the ZKI digits, then mOIBKorisnika, then the yyMMddHHmmss date,
            ' followed by one check digit.
            Corefile = ZKI & mOIBKorisnika & DatRac
            partBARCODE = Corefile & (Mod10CheckDigit(Corefile).ToString)
        End If

        Return partBARCODE
    End Function

    ''' <summary>
    ''' Sums all digits with no position weighting and takes the sum mod 10, so "12345" sums to 15
    ''' and gives 5. An empty string gives 0, and a non-digit makes CInt throw.
    ''' </summary>
    Public Function Mod10CheckDigit(ByVal Barcode As String) As Integer
        Dim Sum, i As Integer

        Barcode = Trim(Barcode) 'trimm string to remove whitespace

        For i = 1 To Len(Barcode)
            Sum = Sum + CInt(Mid(Barcode, i, 1))
        Next

        Return (Sum Mod 10)

    End Function

    ''' <summary>
    ''' In raw mode the report is returned as text. Otherwise it is printed through p and "" is
    ''' returned.
    ''' </summary>
    Public Function artikli_po_placanjima(ByVal MT As Int32, ByVal Kasa As Integer, Optional ByVal Z As Int32 = -1, Optional ByVal DatumOD As String = "01011000", Optional ByVal DatumDo As String = "01011000") As String
        Dim strreporta As String = ""
        Dim dtpromet As DataTable
        Dim prijasnji_nacin_placanja As String = "xxx"
        Dim pp(7) As SqlClient.SqlParameter
        ' The default "01011000" is replaced by "01011900" before IzrDatum converts it.
        Dim dtOD As DateTime = IzrDatum(IIf(DatumOD = "01011000", "01011900", DatumOD))
        Dim dtDO As DateTime = IzrDatum(IIf(DatumDo = "01011000", "01011900", DatumDo))

        pp(0) = New SqlClient.SqlParameter("@MT", Data.SqlDbType.Int) : pp(0).Value = MT
        pp(1) = New SqlClient.SqlParameter("@datum_od", Data.SqlDbType.DateTime) : pp(1).Value = dtOD
        pp(2) = New SqlClient.SqlParameter("@datum_do", Data.SqlDbType.DateTime) : pp(2).Value = dtDO
        pp(3) = New SqlClient.SqlParameter("@kasa", Data.SqlDbType.Int) : pp(3).Value = Kasa
        pp(4) = New SqlClient.SqlParameter("@sank", Data.SqlDbType.Int) : pp(4).Value = -1
        pp(5) = New SqlClient.SqlParameter("@bez_repke", Data.SqlDbType.Int) : pp(5).Value = 0
        ' A Z of 0 sends @z -1 with @nezakljuceni 1. Any other Z, including the default -1, is
        ' passed as is with @nezakljuceni 0.
        pp(6) = New SqlClient.SqlParameter("@z", Data.SqlDbType.Int) : pp(6).Value = IIf(Z = 0, -1, Z)
        pp(7) = New SqlClient.SqlParameter("@nezakljuceni", Data.SqlDbType.Int) : pp(7).Value = IIf(Z = 0, 1, 0)
        dtpromet = SelectFromSP("promet_artikli_placanja", pp, Nothing, False)

        For i = 0 To dtpromet.Rows.Count - 1
            ' The banner is printed only before the first row, so an empty result produces no
            ' output.
            If i = 0 Then
                'ispis na ekonomskoj trake   IG
                If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "1" Then
                    strreporta &= String.Concat("==========================" & vbNewLine)
                    strreporta &= "ARTIKLI PO PLAĆANJIMA" & vbNewLine
                    strreporta &= String.Concat("==========================" & vbNewLine)
                Else
                    p.CurrentX = 0
                    POS_Sredina("===========================", False, myPrinter.ZnakovaUredu, False, False)
                    POS_Sredina("ARTIKLI PO PLAĆANJIMA", False, myPrinter.ZnakovaUredu, False, False)
                    POS_Sredina("===========================", False, myPrinter.ZnakovaUredu, False, False)
                End If
            End If

            ' A header is emitted whenever placanje differs from the previous row, and "xxx"
            ' forces one before the first row. Rows grouped by payment therefore get one header
            ' per group.
            If dtpromet.Rows(i).Item("placanje").ToString <> prijasnji_nacin_placanja Then
                If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "1" Then
                    strreporta &= POS_Sredina("=== " & dtpromet.Rows(i).Item("placanje").ToString & " ===", False, myPrinter.ZnakovaUredu, False, False) & vbNewLine
                Else
                    p.Print("=== " & dtpromet.Rows(i).Item("placanje").ToString & " ===")
                End If
                prijasnji_nacin_placanja = dtpromet.Rows(i).Item("placanje").ToString
            End If

            If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "1" Then
                ' The name is cut and padded to 20 and the quantity is right-aligned in 7. The
                ' amount is right-aligned in the remaining ZnakovaUredu-27 columns, so 40 per line
                ' leaves 13. PadLeft never truncates, so a longer amount makes the line wider.
                strreporta &= String.Concat(Left(dtpromet.Rows(i).Item("naziv").ToString, 20).PadRight(20, " "),
                                            Format(dtpromet.Rows(i).Item("kolicina"), "###0.00").PadLeft(7, " "),
                                            Format(dtpromet.Rows(i).Item("iznos"), "#,##0.00").PadLeft(myPrinter.ZnakovaUredu - (27), " "), vbNewLine)

            Else
                p.CurrentX = 0
                p.Write(Left(dtpromet.Rows(i).Item("naziv").ToString, 20))
                ' The quantity's right edge is fixed at x=3200 in p's units by subtracting its
                ' measured width.
                p.CurrentX = 3200 - (p.TextWidth(Format(dtpromet.Rows(i).Item("kolicina"), "###0.00").PadLeft(7, " ")))
                p.Write(Format(dtpromet.Rows(i).Item("kolicina"), "###0.00").PadLeft(7, " "))
                POSDesno(Format(dtpromet.Rows(i).Item("iznos"), "#,##0.00"))
            End If
        Next
        Return strreporta
    End Function

    ''' <summary>
    ''' Returns "???" when no row matches or on any error, such as a DBNull Naziv failing to
    ''' convert.
    ''' </summary>
    Function naziv_artikla(id As Int64) As String
        Try
            Dim ds1 As DataTable = SelectResult("select Naziv from Artikli where id=" & id, False, Nothing)
            If ds1.Rows.Count > 0 Then
                naziv_artikla = ds1.Rows(0)("Naziv")
                Exit Function
            End If
            Return "???"
        Catch ex As Exception
            Return "???"
        End Try
    End Function

    ''' <summary>
    ''' Plain holder that pairs a BitArray of dots with the bitmap's height and width, with no logic
    ''' of its own.
    ''' </summary>
    Public Class BitmapData
        Public Property Dots() As System.Collections.BitArray
        Public Property Height() As Integer
        Public Property Width() As Integer
    End Class

End Module
