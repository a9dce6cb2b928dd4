' Writes command files for a fiscal printer into the SALJI subfolder of the PathFiskalniPrinter
' setting, which defaults to C:\T1994. Each of the three writing functions first requires the IOSA
' and FiskalnaDatSend settings and shows the busy indicator with poruka_radim(False, ...). Each
' deletes any old send file, writes a new one in the system default ANSI encoding, and ends it
' with an O command line and a blank line. The receipt function fills the file from the database
' and then hands over to ProvjeraFiskalnogOdgovora_1. Every exit after the indicator was shown
' hides it again with poruka_radim(True, ...).
Imports System.Data.OleDb
Imports System.Math
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Partial Module modFiskalniIspis
    ''' <summary>
    ''' Prints one invoice (mStorno False) or its cancellation (mStorno True) as a J/N-or-K/S/T/O
    ''' command sequence. A missing setting returns False. An invoice with nothing printable returns
    ''' True without writing a file. A failed fiscal-number update only shows a message and still
    ''' returns True. Any exception shows its message and returns False.
    ''' </summary>
    Function FiskalniIspisFiskalniRacun_1(ByVal IDRacuna As Long, ByVal mStorno As Boolean) As Boolean
        Try
            Dim mIOSANumber As String

            ' Both settings are checked before the indicator is shown, so these early returns need
            ' no poruka_radim(True, ...) call.
            If GetSetting(myEXEname, "Param", "IOSA", "") = "" Then
                Poruka("NEDOSTAJE IOSA BROJ")
                System.Windows.Forms.Application.DoEvents()
                Return False
            End If

            If GetSetting(myEXEname, "Param", "FiskalnaDatSend", "") = "" Then
                Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
                System.Windows.Forms.Application.DoEvents()
                Return False
            End If
            ObrisiDirSalji()

            poruka_radim(False, "", "")
            System.Windows.Forms.Application.DoEvents()

            mIOSANumber = GetSetting(myEXEname, "Param", "IOSA", "")

            Dim mTipRacuna As String = "0"
            Dim pdv_obveznik As Boolean = False
            Dim mIDKupca As String = "1234567890123"
            Dim mNazivKupca As String = " "
            Dim mAdresaKupca As String = " "
            Dim mPTTBrojKupca As String = ""
            Dim mMjestoKupca As String = ""
            Dim mDrzavaKupca As String = ""
            Dim mTelefonKupca As String = ""
            Dim cashier As String = ""
            Dim line1 As String = ""
            Dim line2 As String = ""
            Dim line3 As String = ""
            Dim line4 As String = ""

            ' Tra1..Tra4 come from the kase row matching the MT and BrKase settings (default 0).
            ' With no such row, all four header lines stay empty strings.
            Dim q As DataTable = SelectResult("Select Tra1,Tra2,Tra3,Tra4 from kase where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
            If q.Rows.Count > 0 Then
                line1 = q.Rows(0)("Tra1")
                line2 = q.Rows(0)("Tra2")
                line3 = q.Rows(0)("Tra3")
                line4 = q.Rows(0)("Tra4")
            End If

            Dim mRbr As Integer = 0
            ' Lines are grouped per article, MPC and discount, with quantities summed. For
            ' example, 2 + 1 of the same article at the same price becomes one line of 3. Groups
            ' whose net quantity is 0 or less, such as a sale fully returned, are dropped. Names
            ' are cut to 32 characters. Vrsta comes from one RacuniP row of the invoice. Because
            ' that join is an inner join, an invoice with no payment row gives no rows at all.
            Dim mDT As DataTable = SelectResult(" Select x.BrRacuna,x.Kupac,x.BrojR1,x.Operater,x.IDArtikla,x.Kolicina,x.MPC,x.Popust,x.Naziv,x.Porez,x.Vrsta from " &
                                                "(Select RacuniG.BrRacuna, RacuniG.Kupac, RacuniG.BrojR1, RacuniG.Operater, RacuniS.IDArtikla, " &
                                                " sum(RacuniS.Kolicina) as Kolicina, Racunis.MPC, CONVERT(DECIMAL(18,2),RacuniS.Popust) as Popust, " &
                                                " substring(Artikli.Naziv,1,32) as Naziv, Artikli.Porez, VrstePlacanja.Vrsta from RacuniS " &
                                                " inner join RacuniG on RacuniS.ID = RacuniG.ID inner join Artikli on RacuniS.IDArtikla = Artikli.ID " &
                                                " inner join VrstePlacanja on VrstePlacanja.ID = (Select top 1 RacuniP.IDPlacanja from RacuniP where RacuniP.ID = RacuniS.ID) " &
                                                " where RacuniS.ID = " & IDRacuna &
                                                " group by RacuniG.BrRacuna, RacuniG.Kupac, RacuniG.BrojR1, RacuniG.Operater, RacuniS.IDArtikla," &
                                                "Racunis.MPC, RacuniS.Popust, Artikli.Naziv, " &
                                                " Artikli.Porez, VrstePlacanja.Vrsta)x where x.Kolicina>0 order by Naziv", False, Nothing)

            ' Nothing to print counts as success. The indicator is hidden, and no file is written
            ' or checked.
            If mDT.Rows.Count = 0 Then
                poruka_radim(True, "", "")
                Return True
            End If

            Dim mDcashier As DataTable = SelectResult("select ImeOperatera from Operateri where ID = " & mDT.Rows(0)("Operater"), False, Nothing)
            ' The name is cut to 32 characters here. The J line then cuts "DJELATNIK: " plus the
            ' name to 32 in total, so only the first 21 characters of the name reach the receipt.
            If mDcashier.Rows.Count > 0 Then cashier = Mid(mDcashier.Rows(0)("ImeOperatera"), 1, 32)


            ' Buyer data is sent only when both Kupac and BrojR1 are non-zero. If the Adresar
            ' lookup finds no row, pdv_obveznik stays True with the defaults "1234567890123" and "
            ' ".
            If mDT.Rows(0)("Kupac") <> 0 And mDT.Rows(0)("BrojR1") <> 0 Then
                pdv_obveznik = True
                Dim DkupAdresar As DataTable = SelectResult(" Select MB, PB, NazivTvrtke, Adresa, PTT, Grad,Drzava, Tel1, Fax " &
                                                  " from Adresar where ID=" & mDT.Rows(0)("Kupac"), False, Nothing)

                If DkupAdresar.Rows.Count <> 0 Then
                    ' The printer gets a 13-character ID. Any MB of another length, including an
                    ' empty one, is replaced by the fixed value "4444444444444".
                    If Len(DkupAdresar.Rows(0)("MB").ToString) <> 13 Then
                        mIDKupca = "4444444444444"
                    Else
                        mIDKupca = DkupAdresar.Rows(0)("MB")
                    End If

                    If Len(DkupAdresar.Rows(0)("NazivTvrtke").ToString) = 0 Then
                        mNazivKupca = "NEMA NAZIVA TVRTKE"
                    Else
                        mNazivKupca = Trim(Mid(DkupAdresar.Rows(0)("NazivTvrtke"), 1, 32))
                    End If

                    mAdresaKupca = Trim(Mid(DkupAdresar.Rows(0)("Adresa").ToString, 1, 32))
                    ' PTT, city and country are joined with spaces, then cut to 32 characters and
                    ' trimmed. For example, "10000 Zagreb Hrvatska" (21 characters) passes
                    ' unchanged.
                    mPTTBrojKupca = Trim(Mid(DkupAdresar.Rows(0)("PTT") & " " & DkupAdresar.Rows(0)("Grad") & " " & DkupAdresar.Rows(0)("Drzava"), 1, 32))
                    mTelefonKupca = Trim(Mid("Tel: " & DkupAdresar.Rows(0)("Tel1"), 1, 32))
                End If
            Else
                pdv_obveznik = False
            End If

            ' Dir returns an empty string when the file is absent. Deleting an existing file first
            ' means the StreamWriter below, although opened in append mode, always starts an empty
            ' file.
            If Not Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param",
                                                    "FiskalnaDatSend", "")) = "" Then _
            Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""))
            Dim line As String
            Using mIzlaz As New System.IO.StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), True, System.Text.Encoding.Default)
                If Not mStorno Then
                    ' The first header line, line1 (Tra1), is not sent. The J line carries the
                    ' cashier plus Tra2..Tra4, each cut to 32 characters.
                    line = "J,1,______,_,__;" & Mid("DJELATNIK: " & cashier, 1, 32) & ";" & Mid(line2, 1, 32) & ";" & Mid(line3, 1, 32) & ";" & Mid(line4, 1, 32) & ";" & vbCrLf
                    mIzlaz.Write(line)
                    line = "N,1,______,_,__;" & vbCrLf
                    mIzlaz.Write(line)
                    For br As Integer = 0 To mDT.Rows.Count - 1

                        ' Zero-price lines are left off the receipt.
                        If mDT.Rows(br)("MPC") = 0 Then Continue For

                        ' Field order is: sign, name, price, quantity, tax code from mPDVID, 0,
                        ' article ID, then the discount with a leading minus. Replace turns
                        ' decimal commas into dots, so a price of 12,50 is sent as 12.50 and a
                        ' discount of 10,00 as -10.00.
                        line = "S,1,______,_,__;" & "+;" & mDT.Rows(br)("Naziv") & ";" & Replace(mDT.Rows(br)("MPC"), ",", ".", 1, -1, vbBinaryCompare) & ";" & Replace(mDT.Rows(br)("Kolicina"), ",", ".", 1, -1, vbBinaryCompare) & ";" & mPDVID(mDT.Rows(br)("IDArtikla"), False) & ";" & "0;" & mDT.Rows(br)("IDArtikla") & ";-" & Replace(mDT.Rows(br)("Popust"), ",", ".", 1, -1, vbBinaryCompare) & ";"
                        mIzlaz.Write(line & vbCrLf)

                    Next

                    ' Only the first row's Vrsta picks the payment code: 1 gives D, 3 gives V, and
                    ' 0, 2 and every other value give P.
                    If mDT.Rows(0)("Vrsta") = 0 Then
                        mTipRacuna = "P" ' gotovina
                    ElseIf mDT.Rows(0)("Vrsta") = 1 Then
                        mTipRacuna = "D" ' kartice
                    ElseIf mDT.Rows(0)("Vrsta") = 2 Then
                        mTipRacuna = "P" ' pologi
                    ElseIf mDT.Rows(0)("Vrsta") = 3 Then
                        mTipRacuna = "V" ' virmani
                    Else
                        mTipRacuna = "P" ' krediti i ostali rijetki
                    End If

                    If pdv_obveznik Then
                        line = "T,1,______,_,__;" & mTipRacuna & ";" & mIDKupca & ";" & mNazivKupca & ";" & mAdresaKupca & ";" & mPTTBrojKupca & ";" & mTelefonKupca & ";" & vbCrLf
                    Else
                        line = "T,1,______,_,__;" & mTipRacuna & ";" & vbCrLf
                    End If
                    mIzlaz.Write(line)

                    line = "O,1,______,_,__;" & vbCrLf
                    ' The O line is written with an extra CrLf, so the file ends with a blank
                    ' line.
                    mIzlaz.Write(line & vbCrLf)
                    mIzlaz.Flush()
                    ' The writer is closed before ProvjeraFiskalnogOdgovora_1 runs, so the file is
                    ' complete on disk when the response is checked. Disposing it again at End
                    ' Using is harmless.
                    mIzlaz.Close()

                    ' A False result only shows the message. The function still returns True
                    ' below.
                    If ProvjeraFiskalnogOdgovora_1(IDRacuna, False) = False Then
                        Poruka("GREŠKA PRI AŽURIRANJU FISKALNOG BROJA RAČUNA")
                        System.Windows.Forms.Application.DoEvents()
                    End If

                Else
                    line = "J,1,______,_,__;" & Mid("DJELATNIK: " & cashier, 1, 32) & ";" & Mid(line2, 1, 32) & ";" & Mid(line3, 1, 32) & ";" & Mid(line4, 1, 32) & ";" & vbCrLf
                    mIzlaz.Write(line)

                    ' A cancellation starts with a K command carrying the invoice's BrRacuna in
                    ' place of the N command.
                    line = "K,1,______,_,__;" & mDT.Rows(0)("BrRacuna") & ";" & vbCrLf
                    mIzlaz.Write(line)
                    For br As Integer = 0 To mDT.Rows.Count - 1

                        ' Besides zero-price lines, lines whose quantity text begins with "-" are
                        ' skipped here. Items are still sent with "+", just as in a sale.
                        If mDT.Rows(br)("MPC") = 0 Or Mid(mDT.Rows(br)("Kolicina"), 1, 1) = "-" Then Continue For

                        line = "S,1,______,_,__;" & "+;" & mDT.Rows(br)("Naziv") & ";" & Replace(mDT.Rows(br)("MPC"), ",", ".", 1, -1, vbBinaryCompare) & ";" & Replace(mDT.Rows(br)("Kolicina"), ",", ".", 1, -1, vbBinaryCompare) & ";" & mPDVID(mDT.Rows(br)("IDArtikla"), False) & ";" & "0;" & mDT.Rows(br)("IDArtikla") & ";-" & Replace(mDT.Rows(br)("Popust"), ",", ".", 1, -1, vbBinaryCompare) & ";"
                        mIzlaz.Write(line & vbCrLf)

                    Next

                    ' Uses the same Vrsta-to-code mapping as the sale branch.
                    If mDT.Rows(0)("Vrsta") = 0 Then
                        mTipRacuna = "P" ' gotovina
                    ElseIf mDT.Rows(0)("Vrsta") = 1 Then
                        mTipRacuna = "D" ' kartice
                    ElseIf mDT.Rows(0)("Vrsta") = 2 Then
                        mTipRacuna = "P" ' pologi
                    ElseIf mDT.Rows(0)("Vrsta") = 3 Then
                        mTipRacuna = "V" ' virmani
                    Else
                        mTipRacuna = "P" ' krediti i ostali
                    End If

                    If pdv_obveznik Then
                        line = "T,1,______,_,__;" & mTipRacuna & ";" & mIDKupca & ";" & mNazivKupca & ";" & mAdresaKupca & ";" & mPTTBrojKupca & ";" & mTelefonKupca & ";" & vbCrLf
                    Else
                        line = "T,1,______,_,__;" & mTipRacuna & ";" & vbCrLf
                    End If
                    mIzlaz.Write(line)

                    line = "O,1,______,_,__;" & vbCrLf
                    mIzlaz.Write(line & vbCrLf)
                    mIzlaz.Flush()
                    mIzlaz.Close()

                    ' Passing True tells ProvjeraFiskalnogOdgovora_1 that this file was a
                    ' cancellation.
                    If ProvjeraFiskalnogOdgovora_1(IDRacuna, True) = False Then
                        Poruka("GREŠKA PRI AŽURIRANJU FISKALNOG BROJA RAČUNA")
                        System.Windows.Forms.Application.DoEvents()
                    End If
                End If
            End Using

            poruka_radim(True, "", "")
            System.Windows.Forms.Application.DoEvents()
            Return True

        Catch ex As Exception
            poruka_radim(True, "", "")
            System.Windows.Forms.Application.DoEvents()
            moj_msgbox(ex.Message, "Msgbox", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes a Z command whose argument is "Z" when mObracun equals 0, which the default "0" does,
    ''' and "X" for any other value, followed by an O command. Errors return False without showing a
    ''' message.
    ''' </summary>
    Function FiskalniIspisObracun_1(Optional ByVal mObracun As String = "0") As Boolean
        Try
            Dim mIOSANumber As String

            If GetSetting(myEXEname, "Param", "IOSA", "") = "" Then
                Poruka("NEDOSTAJE IOSA BROJ")
                System.Windows.Forms.Application.DoEvents()
                Return False
            End If

            If GetSetting(myEXEname, "Param", "FiskalnaDatSend", "") = "" Then
                Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
                System.Windows.Forms.Application.DoEvents()
                Return False
            End If

            poruka_radim(False, "", "")
            System.Windows.Forms.Application.DoEvents()

            mIOSANumber = GetSetting(myEXEname, "Param", "IOSA", "")

            If Not Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param",
                                                    "FiskalnaDatSend", "")) = "" Then _
            Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""))
            Dim line As String
            Using mIzlaz As New System.IO.StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), True, System.Text.Encoding.Default)
                ' mObracun is a String compared with the number 0, so "0" converts and compares
                ' equal. Text that cannot convert to a number raises an exception, which the Catch
                ' turns into False.
                line = "Z,1,______,_,__;" &
                IIf(mObracun = 0, "Z", "X") & ";" & vbCrLf
                line = line & "O,1,______,_,__;" & vbCrLf
                ' The Z and O lines are built as one string and written at once, followed by the
                ' closing blank line.
                mIzlaz.Write(line & vbCrLf)
                mIzlaz.Flush()
                mIzlaz.Close()
            End Using

            poruka_radim(True, "", "")
            System.Windows.Forms.Application.DoEvents()
            Return True

        Catch ex As Exception
            poruka_radim(True, "", "")
            System.Windows.Forms.Application.DoEvents()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes a single G command with argument X, then the O command. It uses the same settings
    ''' checks, file replacement and silent False on error as FiskalniIspisObracun_1.
    ''' </summary>
    Function FiskalniIspisArtikli_1() As Boolean
        Try
            Dim mIOSANumber As String

            If GetSetting(myEXEname, "Param", "IOSA", "") = "" Then
                Poruka("NEDOSTAJE IOSA BROJ")
                System.Windows.Forms.Application.DoEvents()
                Return False
            End If

            If GetSetting(myEXEname, "Param", "FiskalnaDatSend", "") = "" Then
                Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
                System.Windows.Forms.Application.DoEvents()
                Return False
            End If

            poruka_radim(False, "", "")
            System.Windows.Forms.Application.DoEvents()

            mIOSANumber = GetSetting(myEXEname, "Param", "IOSA", "")

            If Not Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param",
                                                    "FiskalnaDatSend", "")) = "" Then _
            Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""))
            Dim line As String
            Using mIzlaz As New System.IO.StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), True, System.Text.Encoding.Default)
                line = "G,1,______,_,__;X;" & vbCrLf
                line = line & "O,1,______,_,__;" & vbCrLf
                mIzlaz.Write(line & vbCrLf)
                mIzlaz.Flush()
                mIzlaz.Close()
            End Using

            poruka_radim(True, "", "")
            System.Windows.Forms.Application.DoEvents()
            Return True

        Catch ex As Exception
            poruka_radim(True, "", "")
            System.Windows.Forms.Application.DoEvents()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The function has an empty body, so a call returns the Boolean default, False, and writes no
    ''' file.
    ''' </summary>
    Function FiskalniIspisObracunOperatera_1() As Boolean

    End Function

End Module
