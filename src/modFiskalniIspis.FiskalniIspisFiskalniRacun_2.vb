' Turns one stored bill into a text file of semicolon-separated command lines, runs an external
' program to send that file to the fiscal printer, then checks the printer's answer. The steps
' must run in this order: check the required registry settings, clear the send folder, read the
' bill's item rows, optionally read buyer data, rewrite the send file, run the external program,
' and finally call ProvjeraFiskalnogOdgovora_2. The mStorno flag chooses between a sale bill and a
' cancellation that refers to the original bill number. The function returns False when a setting
' is missing or an exception is caught, and True otherwise.
Imports System.IO

Partial Module modFiskalniIspis

    ''' <summary>
    ''' Returns True even when the response check fails, because that failure only shows a message;
    ''' the caller sees False only for missing settings or an exception.
    ''' </summary>
    Public Function FiskalniIspisFiskalniRacun_2(IDRacuna As Long, mStorno As Boolean) As Boolean


        Try

            ' Both settings are checked before any file or database work, so a missing value
            ' leaves the send folder untouched.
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


            ' The busy indicator shown here is hidden again on every later exit path: the empty
            ' bill, the normal end and the Catch block.
            poruka_radim(False, "", "")
            System.Windows.Forms.Application.DoEvents()

            Dim mIOSA As String = GetSetting(myEXEname, "Param", "IOSA", "")
            Dim mTipPlacanja As String = "0"
            Dim mnaslovuRacunima As Boolean = False

            Dim mMBKupca As String = " "
            Dim mPBKupca As String = " "
            Dim mnazivtvrtke As String = " "
            Dim madresatvrtke1 As String = ""
            Dim mmadresatvrtke2 As String = ""
            Dim mtel As String = ""
            Dim mfax As String = ""
            Dim mdel As String = ""

            Dim mtra1 As String = ""
            Dim mtra2 As String = ""
            Dim mtra3 As String = ""
            Dim mtra4 As String = ""
            Dim mtra5 As String = ""

            ' The register row is chosen by the MT and BrKase settings, each defaulting to "0"; if
            ' no row matches, the Tra fields stay empty.
            Dim dtR As DataTable =
                SelectResult("Select Tra1,Tra2,Tra3,Tra4,Tra5 from kase where MT=" &
                             GetSetting(myEXEname, "Param", "MT", "0") &
                             " and BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
            If dtR.Rows.Count > 0 Then
                mtra1 = PretvoriHRSlova(dtR.Rows(0).Item("Tra1"))
                mtra2 = PretvoriHRSlova(dtR.Rows(0).Item("Tra2"))
                mtra3 = PretvoriHRSlova(dtR.Rows(0).Item("Tra3"))
                mtra4 = PretvoriHRSlova(dtR.Rows(0).Item("Tra4"))
                mtra5 = PretvoriHRSlova(dtR.Rows(0).Item("Tra5"))
            End If

            ' The inner query sums quantities per article, price and discount, so duplicate item
            ' lines are merged into one. It cuts names to 32 characters and takes the payment kind
            ' from the first RacuniP row of the bill. The outer filter keeps only rows whose
            ' summed quantity is above zero.
            Dim dtRacun As DataTable =
                SelectResult(
                    " Select x.BrRacuna,x.Kupac,x.BrojR1,x.Operater,x.IDArtikla,x.Kolicina,x.MPC,x.Popust,x.Naziv,x.Porez,x.Vrsta from " &
                    "(Select RacuniG.BrRacuna, RacuniG.Kupac, RacuniG.BrojR1, RacuniG.Operater, RacuniS.IDArtikla, " _
                    & " sum(RacuniS.Kolicina) as Kolicina, Racunis.MPC, CONVERT(DECIMAL(18,2),RacuniS.Popust) as Popust, " _
                    & " substring(Artikli.Naziv,1,32) as Naziv, Artikli.Porez, VrstePlacanja.Vrsta from RacuniS " _
                    & " inner join RacuniG on RacuniS.ID = RacuniG.ID inner join Artikli on RacuniS.IDArtikla = Artikli.ID " _
                    & " inner join VrstePlacanja on VrstePlacanja.ID = (Select top 1 RacuniP.IDPlacanja from RacuniP where RacuniP.ID = RacuniS.ID) " _
                    & " where RacuniS.ID = " & CStr(IDRacuna) & " group by RacuniG.BrRacuna, RacuniG.Kupac, RacuniG.BrojR1, RacuniG.Operater, " _
                    & "RacuniS.IDArtikla,Racunis.MPC, RacuniS.Popust, Artikli.Naziv, " _
                    & " Artikli.Porez, VrstePlacanja.Vrsta)x where x.Kolicina>0 order by Naziv", False, Nothing)
            ' A bill with no positive rows counts as done: nothing is written or sent, and True is
            ' returned.
            If dtRacun.Rows.Count = 0 Then
                poruka_radim(True, "", "")
                Return True
            End If

            ' Every row carries the same Vrsta value, so row 0 decides the payment type for the
            ' whole bill.
            mTipPlacanja = dtRacun.Rows(0).Item("Vrsta")

            Dim dtKorinikNaRacunu As DataTable =
                SelectResult("select ImeOperatera from Operateri where ID = " & dtRacun.Rows(0).Item("Operater"), False,
                             Nothing)
            If dtKorinikNaRacunu.Rows.Count > 0 Then mdel = Mid(PretvoriHRSlova(dtKorinikNaRacunu.Rows(0).Item("ImeOperatera")), 1, 32)

            ' Buyer data is used only when both the customer ID and BrojR1 are non-zero; otherwise
            ' the bill is printed without a buyer header.
            If (dtRacun.Rows(0).Item("Kupac") <> 0) And (dtRacun.Rows(0).Item("BrojR1") <> 0) Then
                mnaslovuRacunima = True
                Dim dtKupac As DataTable =
                    SelectResult(
                        " Select MB, PB, NazivTvrtke, Adresa, PTT, Grad,Drzava, Tel1, Fax  from Adresar where ID=" &
                        dtRacun.Rows(0).Item("Kupac"), False, Nothing)
                If dtKupac.Rows.Count <> 0 Then
                    ' The MB is passed on only if it is exactly 13 characters long; for example,
                    ' an 11-character value is replaced by a single space.
                    If Len(dtKupac.Rows(0).Item("MB").ToString) <> 13 Then
                        mMBKupca = " "
                    Else
                        mMBKupca = dtKupac.Rows(0).Item("MB")
                    End If
                    If Len(dtKupac.Rows(0).Item("PB").ToString) = 0 Then
                        mPBKupca = " "
                    Else
                        mPBKupca = dtKupac.Rows(0).Item("PB")
                    End If
                    If Len(dtKupac.Rows(0).Item("NazivTvrtke").ToString) = 0 Then
                        mnazivtvrtke = "NEMA NAZIVA TVRTKE"
                    Else
                        mnazivtvrtke = Mid(PretvoriHRSlova(dtKupac.Rows(0).Item("NazivTvrtke")), 1, 24)
                    End If
                    madresatvrtke1 = Mid(PretvoriHRSlova(dtKupac.Rows(0).Item("Adresa").ToString), 1, 24)
                    ' Postal code, city and country are joined with spaces and cut to 24
                    ' characters, so "10000 Zagreb Hrvatska" (21 characters) fits whole.
                    mmadresatvrtke2 =
                        Mid(
                            dtKupac.Rows(0).Item("PTT") & " " & PretvoriHRSlova(dtKupac.Rows(0).Item("Grad")) & " " _
                            & PretvoriHRSlova(dtKupac.Rows(0).Item("Drzava")), 1, 24)
                    mtel = Mid("Tel: " & dtKupac.Rows(0).Item("Tel1"), 1, 24)
                    mfax = Mid("Fax: " & dtKupac.Rows(0).Item("Fax"), 1, 24)
                End If
            Else
                mnaslovuRacunima = False
            End If
            ' The old send file is deleted first because the StreamWriter below opens in append
            ' mode, which would otherwise add these lines after an earlier bill.
            If Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" &
                   GetSetting(myEXEname, "Param", "FiskalnaDatSend", "")) <> "" Then
                Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" &
                     GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""))
            End If
            Using sw As New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" &
                                         GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), True, System.Text.Encoding.Default)
                Dim mline As String = ""
                If mStorno = False Then 'prodajni racun
                    If mnaslovuRacunima = True Then
                        ' The buyer header line carries the MB, company name and both address
                        ' lines, with ";" between fields.
                        mline = "K,1,______,_,__;;1;1111;" & mMBKupca & ";" & mnazivtvrtke & ";;" & madresatvrtke1 & ";" & "" _
                            & mmadresatvrtke2 & "" & vbNewLine
                        sw.Write(mline)
                    End If
                    For i = 0 To dtRacun.Rows.Count - 1
                        Dim mnaziv As String = dtRacun.Rows(i).Item("Naziv")
                        ' Commas are replaced by periods, just as in the numeric fields below,
                        ' which turn a local decimal comma such as "12,50" into "12.50".
                        mnaziv = Replace(mnaziv, ",", ".")
                        mnaziv = Trim(mnaziv)
                        ' Each item line holds the name, price, quantity, the tax code from
                        ' mPDVID, the article ID and the discount. The discount field is left
                        ' empty unless Popust is above zero.
                        mline = "S,1,______,_,__;" & PretvoriHRSlova(mnaziv) & ";" & _
                                Replace(dtRacun.Rows(i).Item("MPC"), ",", ".") & ";" & _
                                Replace(dtRacun.Rows(i).Item("Kolicina"), ",", ".") & ";1;1;" & _
                                mPDVID(dtRacun.Rows(i).Item("IDArtikla"), False) & ";0;" & _
                                dtRacun.Rows(i).Item("IDArtikla") & ";" & IIf(dtRacun.Rows(i).Item("Popust") > 0,
                                                                              Replace(dtRacun.Rows(i).Item("Popust"), ",",
                                                                                      "."), "") & ";" & vbNewLine
                        sw.Write(mline)
                    Next

                    ' Without buyer data, Vrsta "0" closes with the default type; any other Vrsta is passed on.
                    If mnaslovuRacunima = True Then
                        ' Bills with a buyer always close with type 3, whatever the payment kind.
                        mline = "T,1,______,_,__;3" & vbNewLine
                    Else
                        If mTipPlacanja = "1" Then
                            mline = "T,1,______,_,__;1" & vbNewLine
                        ElseIf mTipPlacanja = "0" Then
                            mline = "T,1,______,_,__;" & vbNewLine
                        Else
                            mline = "T,1,______,_,__;" & mTipPlacanja & vbNewLine
                        End If
                    End If
                    sw.Write(mline)
                    sw.Flush()
                    ' The file must be closed before Shell so that the external program reads the
                    ' complete, released file.
                    sw.Close()
                    ' Shell waits for the program to exit (Wait = True) with its window hidden, so
                    ' the response check below runs only after the send has finished.
                    Shell("C:\Progra~1\MIKROE~1\PGM\FLink.exe 3 19200 " & GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" &
                          GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), vbHide, True)
                    ' A failed response check only shows a warning and does not change the return
                    ' value.
                    If ProvjeraFiskalnogOdgovora_2(IDRacuna, False) = False Then
                        Poruka("GREŠKA PRI AŽURIRANJU FISKALNOG BROJA RAČUNA")
                        System.Windows.Forms.Application.DoEvents()
                    End If
                Else '----storno racun
                    ' A cancellation starts with a header line that carries the original bill
                    ' number instead of buyer data.
                    mline = "K,1,______,_,__;" & dtRacun.Rows(0).Item("BrRacuna") & vbNewLine
                    sw.Write(mline)
                    For i = 0 To dtRacun.Rows.Count - 1
                        ' Rows whose quantity text begins with "-" are not written to the
                        ' cancellation file.
                        If Mid(CStr(dtRacun.Rows(i).Item("Kolicina")), 1, 1) <> "-" Then
                            Dim mnaziv As String = dtRacun.Rows(i).Item("Naziv")
                            mnaziv = Replace(mnaziv, ",", ".")
                            mnaziv = Trim(mnaziv)
                            mline = "S,1,______,_,__;" & PretvoriHRSlova(mnaziv) & ";" & _
                                    Replace(dtRacun.Rows(i).Item("MPC"), ",", ".") & ";" & _
                                    Replace(dtRacun.Rows(i).Item("Kolicina"), ",", ".") & ";1;1;" & _
                                    mPDVID(dtRacun.Rows(i).Item("IDArtikla"), False) & ";0;" & _
                                    dtRacun.Rows(i).Item("IDArtikla") & ";" & IIf(dtRacun.Rows(i).Item("Popust") > 0,
                                                                                  Replace(dtRacun.Rows(i).Item("Popust"), ",",
                                                                                          "."), "") & ";" & vbNewLine
                            sw.Write(mline)
                        End If
                    Next
                    ' The closing line follows the same payment-type rules as the sale branch.
                    If mnaslovuRacunima = True Then
                        mline = "T,1,______,_,__;3" & vbNewLine
                    Else
                        If mTipPlacanja = "1" Then
                            mline = "T,1,______,_,__;1" & vbNewLine
                        ElseIf mTipPlacanja = "0" Then
                            mline = "T,1,______,_,__;" & vbNewLine
                        Else
                            mline = "T,1,______,_,__;" & mTipPlacanja & vbNewLine
                        End If
                    End If
                    sw.Write(mline)
                    sw.Flush()
                    sw.Close()
                    ' For cancellations, the program to run is read from the
                    ' FiskalniPrinterProgram setting, while the sale branch runs a fixed path.
                    Shell(GetSetting(myEXEname, "Param", "FiskalniPrinterProgram", "") & " 3 19200 " & GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & _
                         GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), vbHide, True)
                    ' Passing True tells the response check that this bill is a cancellation.
                    If ProvjeraFiskalnogOdgovora_2(IDRacuna, True) = False Then
                        Poruka("GREŠKA PRI AŽURIRANJU FISKALNOG BROJA RAČUNA")
                        System.Windows.Forms.Application.DoEvents()
                    End If
                End If
            End Using
            ' Waits two seconds after the send and the check before the busy indicator is hidden.
            Threading.Thread.Sleep(2000)
            poruka_radim(True, "", "")
            System.Windows.Forms.Application.DoEvents()
            Return True 'fiskal odradjen

        Catch ex As Exception
            ' Any exception, from the database, file, Shell or response check, hides the
            ' indicator, shows its message and returns False.
            poruka_radim(True, "", "")
            System.Windows.Forms.Application.DoEvents()
            moj_msgbox(ex.Message, "Msgbox", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

End Module
