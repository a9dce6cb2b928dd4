' Turns a saved receipt into a text command file for a fiscal printer and places it in the
' printer's send folder. The function checks two registry settings, then reads the register's
' header lines, the receipt items, the payments and, when present, the buyer. It writes lines
' starting with K, V, S and T to Racun.tom in the temp folder, then copies that file to the SALJI
' subfolder under PathFiskalniPrinter. Storno and reklamacija runs also write a K line with the
' original receipt number. A reklamacija run also negates the stored amounts through myConnection
' inside mTransaction.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Text
Imports Microsoft.Win32

Partial Module modFiskalniIspis

    ''' <summary>
    ''' IDRacuna is the receipt ID used in every query. When both flags are False, a normal sale is
    ''' printed; if either is True, the storno/reklamacija layout is used instead. The function
    ''' returns True after the copy, and also when the receipt has no items or no payments. It
    ''' returns False when a required setting is missing or any exception occurs. A reklamacija call
    ''' needs myConnection and mTransaction to be usable.
    ''' </summary>
    Function FiskalniIspisFiskalniRacun_3(ByVal IDRacuna As Long, ByVal mStorno As Boolean, ByVal mReklamacija As Boolean) As Boolean
        Dim pathDir As String
        Dim dat As String

        Dim dtStavke As DataTable
        Dim dtOperater As DataTable
        Dim dtVrstePlacanja As DataTable
        Dim myFiskalOperater As String
        Dim Tra1 As String
        Dim Tra2 As String
        Dim Tra3 As String
        Dim Tra4 As String
        Dim Tra5 As String
        Dim ImaKupca As Boolean
        Dim pBroj As String
        Dim pNazivKomit As String
        Dim MB As String
        Dim nazivt As String
        Dim nazivTvrtke As String
        Dim adresa As String
        Dim pttgrad As String
        Dim tel As String
        Dim fax As String

        ' Both registry values must be non-empty before anything is queried. If either is missing,
        ' a message is shown and False is returned without calling poruka_radim.
        Try

            ' ovdje riješi zaglavlje racuna
            If GetSetting(myEXEname, "Param", "IOSA", "") = "" Then
                Poruka("NEDOSTAJE IOSA BROJ")
                Application.DoEvents()
                Return False
            End If
            If GetSetting(myEXEname, "Param", "FiskalnaDatSend", "") = "" Then
                Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
                Application.DoEvents()
                Return False
            End If
            ' From here on, every exit calls poruka_radim with True: the empty-receipt return, the
            ' success path and the outer Catch. This call with False is therefore always paired
            ' with one of those.
            poruka_radim(False, "", "")
            Application.DoEvents()

            pBroj = GetSetting(myEXEname, "Param", "IOSA", "") 'OVJDE SU VELIKA SLOVA

            myFiskalOperater = "0"
            ImaKupca = False
            MB = " "
            nazivt = " "
            nazivTvrtke = " "
            adresa = ""
            pttgrad = ""
            tel = ""
            fax = ""
            pNazivKomit = ""
            Tra1 = ""
            Tra2 = ""
            Tra3 = ""
            Tra4 = ""
            Tra5 = ""

            ' The register row is found by the MT and BrKase registry values, both defaulting to
            ' "0". If no row matches, Tra1 to Tra5 keep their empty defaults.
            dtOperater = SelectResult("Select Tra1,Tra2,Tra3,Tra4,Tra5 from kase where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0"), False, Nothing)
            If dtOperater.Rows.Count > 0 Then
                Tra1 = PretvoriHRSlova(dtOperater.Rows(0)("Tra1"))
                Tra2 = PretvoriHRSlova(dtOperater.Rows(0)("Tra2"))
                Tra3 = PretvoriHRSlova(dtOperater.Rows(0)("Tra3"))
                Tra4 = PretvoriHRSlova(dtOperater.Rows(0)("Tra4"))
                Tra5 = PretvoriHRSlova(dtOperater.Rows(0)("Tra5"))
            End If
            ' rješi stavke racuna
            If GetSetting(myEXEname, "Param", "OtvorenaCijenaMEP1000", "1") = "1" Then
                ' This query is used when OtvorenaCijenaMEP1000 is "1", which is also the default.
                ' BrStavke and RacuniS.Kolicina are part of the GROUP BY, so stored lines with
                ' different line numbers stay separate. When IDArtikla22 is not 0, the item ID,
                ' quantity, price and name are taken from the *22 columns instead. Names are cut
                ' to 32 characters, and rows come back in BrStavke order.
                dtStavke = SelectResult(" Select RacuniG.BrRacuna, RacuniG.Kupac, RacuniG.BrojR1, RacuniG.Operater, " & _
                                              "RacuniS.BrStavke, " & _
                                              " case when RacuniS.IDArtikla22=0 then RacuniS.IDArtikla else RacuniS.IDArtikla22 end as IDArtikla, " & _
                                              " case when RacuniS.IDArtikla22=0 then sum(RacuniS.Kolicina) else sum(RacuniS.Kolicina22) end as Kolicina, " & _
                                              " case when RacuniS.IDArtikla22=0 then Racunis.MPC else Racunis.MPC22 end as MPC, " & _
                                              " CONVERT(DECIMAL(18,2),RacuniS.Popust) as Popust, " & _
                                              "case when RacuniS.IDArtikla22=0 then substring(Artikli.Naziv,1,32) else substring(RacuniS.Naziv22,1,32) end as Naziv, " & _
                                               " Artikli.Porez, " & _
                                              "RacuniG.Stol" & _
                                          " from RacuniS " & _
                                          " inner join RacuniG on RacuniS.ID = RacuniG.ID " & _
                                          " inner join Artikli on RacuniS.IDArtikla = Artikli.ID " & _
                                          " where RacuniS.ID = " & IDRacuna & _
                                          " group by RacuniG.BrRacuna, RacuniG.Kupac, RacuniG.BrojR1, RacuniG.Operater, " & _
                                              "RacuniS.BrStavke, RacuniS.IDArtikla, " & _
                                              " RacuniS.Kolicina, Racunis.MPC, RacuniS.Popust, Artikli.Naziv, " & _
                                              " Artikli.Porez,RacuniG.Stol,RacuniS.IDArtikla22,Racunis.MPC22,RacuniS.Naziv22 Order by BrStavke", False, Nothing)
            Else
                ' In the other mode, BrStavke and Kolicina are not grouped on. Lines for the same
                ' item with the same price and discount therefore merge into one row with a summed
                ' quantity. The outer WHERE then drops rows whose total is 0 or below. For
                ' example, +2 and -2 of one item vanish from the receipt. This result has no
                ' BrStavke column, which is why the S lines in this mode never read it.
                dtStavke = SelectResult(" Select x.BrRacuna,x.Kupac,x.BrojR1,x.Operater,x.IDArtikla,x.Kolicina,x.MPC,x.Popust,x.Naziv,x.Porez,x.Stol " & _
                                               " from  " & _
                                              " (Select RacuniG.BrRacuna, RacuniG.Kupac, RacuniG.BrojR1, RacuniG.Operater, " & _
                                              " case when RacuniS.IDArtikla22=0 then RacuniS.IDArtikla else RacuniS.IDArtikla22 end as IDArtikla, " & _
                                              " case when RacuniS.IDArtikla22=0 then sum(RacuniS.Kolicina) else sum(RacuniS.Kolicina22) end as Kolicina, " & _
                                              " case when RacuniS.IDArtikla22=0 then Racunis.MPC else Racunis.MPC22 end as MPC, " & _
                                              " CONVERT(DECIMAL(18,2),RacuniS.Popust) as Popust, " & _
                                              " case when RacuniS.IDArtikla22=0 then substring(Artikli.Naziv,1,32) else substring(RacuniS.Naziv22,1,32) end as Naziv, " & _
                                               " Artikli.Porez, " & _
                                              "RacuniG.Stol " & _
                                          " from RacuniS  " & _
                                          "  inner join RacuniG on RacuniS.ID = RacuniG.ID  " & _
                                          " inner join Artikli on RacuniS.IDArtikla = Artikli.ID  where RacuniS.ID = " & IDRacuna & _
                                          " group by RacuniG.BrRacuna, RacuniG.Kupac, RacuniG.BrojR1, RacuniG.Operater, RacuniS.IDArtikla,Racunis.MPC, " & _
                                              "  RacuniS.Popust, Artikli.Naziv, " & _
                                              " Artikli.Porez,RacuniS.IDArtikla22,Racunis.MPC22,RacuniS.Naziv22,RacuniG.Stol)x  " & _
                                              " where x.Kolicina>0  " & _
                                          " order by Naziv", False, Nothing)
            End If
            ' Payments are summed per VrstePlacanja.Vrsta, so two payments of the same kind become
            ' one row. The ISNULL turns a NULL sum into 0.
            dtVrstePlacanja = SelectResult(" Select VrstePlacanja.Vrsta,isnull(sum(RacuniP.Iznos),0) as Iznos from RacuniP inner join VrstePlacanja on VrstePlacanja.ID = RacuniP.IDPlacanja" & _
                                            " where RacuniP.ID = " & IDRacuna & " group by VrstePlacanja.Vrsta", False, Nothing)

            ' A receipt with no items or no payment rows writes no file. The caller still receives
            ' True.
            If dtStavke.Rows.Count = 0 Or dtVrstePlacanja.Rows.Count = 0 Then
                poruka_radim(True, "", "")
                Return True
            End If
            'pripema operatera
            dtOperater = SelectResult("select ImeOperatera from Operateri where ID = " & dtStavke.Rows(0)("Operater"), False, Nothing)
            If dtOperater.Rows.Count > 0 Then
                pNazivKomit = Mid(PretvoriHRSlova(dtOperater.Rows(0)("ImeOperatera")), 1, 21)
            End If
            ' A buyer is used only when both Kupac and BrojR1 are non-zero. If the Adresar lookup
            ' then finds no row, ImaKupca is still True, and the fields keep their defaults (MB is
            ' a single space, the address is empty).
            If dtStavke.Rows(0)("Kupac") <> 0 And dtStavke.Rows(0)("BrojR1") <> 0 Then
                ' ima kupca
                ImaKupca = True
                Dim dtKupac As DataTable = SelectResult(" Select MB, PB, NazivTvrtke, Adresa, PTT, Grad,Drzava, Tel1, Fax " & _
                                                        " from Adresar where ID=" & dtStavke.Rows(0)("Kupac"), False, Nothing)
                If dtKupac.Rows.Count <> 0 Then
                    ' MB is kept only when its text is exactly 13 characters; any other length,
                    ' such as 11, is replaced by a single space.
                    If Len(dtKupac.Rows(0)("MB").ToString) <> 13 Then
                        MB = " "
                    Else
                        MB = dtKupac.Rows(0)("MB")
                    End If
                    If Len(dtKupac.Rows(0)("PB").ToString) = 0 Then
                        nazivt = " "
                    Else
                        nazivt = dtKupac.Rows(0)("PB")
                    End If
                    If Len(dtKupac.Rows(0)("NazivTvrtke").ToString) = 0 Then
                        nazivTvrtke = "NEMA NAZIVA TVRTKE"
                    Else
                        ' The company name, address, place line, phone and fax are each cut to 24
                        ' characters. For example, a 5-character PTT, a 10-character city and an
                        ' 8-character country joined by two spaces make 25 characters, so the last
                        ' one is dropped.
                        nazivTvrtke = Mid(PretvoriHRSlova(dtKupac.Rows(0)("NazivTvrtke")), 1, 24)
                    End If
                    adresa = Mid(PretvoriHRSlova(dtKupac.Rows(0)("Adresa").ToString), 1, 24)
                    pttgrad = Mid(dtKupac.Rows(0)("PTT") & " " & PretvoriHRSlova(dtKupac.Rows(0)("Grad")) & " " & PretvoriHRSlova(dtKupac.Rows(0)("Drzava")), 1, 24)
                    tel = Mid("Tel: " & dtKupac.Rows(0)("Tel1"), 1, 24)
                    fax = Mid("Fax: " & dtKupac.Rows(0)("Fax"), 1, 24)

                End If
            Else
                ImaKupca = False
            End If
            ' The StreamWriter below opens in append mode. Deleting any leftover Racun.tom first
            ' makes sure the file holds only this receipt.
            dat = "Racun.tom"
            pathDir = IO.Path.GetTempPath()
            If Dir(pathDir & dat) <> "" Then
                Kill(pathDir & dat)
            End If
            ' Encoding.Default writes the text in the system's ANSI code page rather than UTF-8.
            Using s As New System.IO.StreamWriter(pathDir & dat, True, System.Text.Encoding.Default)

                Dim stringsheader As String = ""
                ' This is the normal sale branch; the Else below handles storno and reklamacija.
                If Not mStorno And Not mReklamacija Then
                    ' The buyer K line is written only when this setting is "1" (default "0") and
                    ' a buyer was found. Its fields are separated by semicolons and end with the
                    ' 24-character place line.
                    If GetSetting(myEXEname, "Param", "ImaOpcijuIspisaVirmanskogKupca", "0") = "1" Then
                        If ImaKupca Then
                            stringsheader = "K,1,______,_,__;;1;0000;" & MB & ";" & nazivTvrtke & ";;" & adresa & ";" & pttgrad & vbCrLf
                            s.Write(stringsheader)
                        End If
                    End If
                    ' The footer is on by default. It adds a +6 line with the operator name and a
                    ' +7 line with RacuniG.Stol from the first item row.
                    If GetSetting(myEXEname, "Param", "ImaOpcijuFootera", "1") = "1" Then
                        stringsheader = "V,1,______,_,__;+6Usluzio: " & PretvoriHRSlova(pNazivKomit) & vbCrLf
                        stringsheader = stringsheader & "V,1,______,_,__;+7Stol: " & dtStavke.Rows(0)("Stol") & vbCrLf
                        s.Write(stringsheader)

                    End If

                    ' mogu i više s istim jedinstveni brojacem,artikal,cijena,popust

                    For i = 0 To dtStavke.Rows.Count - 1
                        ' Commas in the name become dots, and the ends are trimmed before the S
                        ' line is built.
                        Dim mNaziv As String = dtStavke.Rows(i)("Naziv")
                        mNaziv = Replace(mNaziv, ",", ".")
                        mNaziv = Trim(mNaziv)
                        ' In MEP1000 mode, the item code is built from the current time down to
                        ' fractions of a second, plus the row index. This short pause sits between
                        ' the rows that build those codes.
                        Thread.Sleep(2)
                        If GetSetting(myEXEname, "Param", "OtvorenaCijenaMEP1000", "1") = "1" Then
                            ' The S fields, in order, are: the line number formatted "#0 " in
                            ' front of the name (BrStavke 3 gives "3 "), then price, quantity, the
                            ' constants 1;1, the mPDVID tax value, 0, a time-based code ending in
                            ' the row index i, and the discount. Decimal commas become dots, so
                            ' 12,50 is written as 12.50. The discount field is left empty unless
                            ' Popust is above 0.
                            stringsheader = "S,1,______,_,__;" & Format(dtStavke.Rows(i)("BrStavke"), "#0 ") & PretvoriHRSlova(mNaziv) & ";" & Replace(dtStavke.Rows(i)("MPC"), ",", ".") & ";" & Replace(dtStavke.Rows(i)("Kolicina"), ",", ".") & ";1;1;" & mPDVID(dtStavke.Rows(i)("IDArtikla"), False) & ";" & "0" & ";" & Format(Date.Now, "yyMMddffffff") & i & ";" & IIf(dtStavke.Rows(i)("Popust") > 0, Replace(dtStavke.Rows(i)("Popust"), ",", "."), "") & ";" & vbCrLf
                        Else
                            ' Without MEP1000 mode there is no line-number prefix, and IDArtikla
                            ' is used as the item code.
                            stringsheader = "S,1,______,_,__;" & PretvoriHRSlova(mNaziv) & ";" & Replace(dtStavke.Rows(i)("MPC"), ",", ".") & ";" & Replace(dtStavke.Rows(i)("Kolicina"), ",", ".") & ";1;1;" & mPDVID(dtStavke.Rows(i)("IDArtikla"), False) & ";" & "0" & ";" & dtStavke.Rows(i)("IDArtikla") & ";" & IIf(dtStavke.Rows(i)("Popust") > 0, Replace(dtStavke.Rows(i)("Popust"), ",", "."), "") & ";" & vbCrLf
                        End If
                        s.Write(stringsheader)
                    Next
                    ' ovdje riješi podnožje, načini plaćanja i društveni servis
                    If ImaKupca Then
                        ' virmanski
                        stringsheader = "T,1,______,_,__;3" & vbCrLf
                        ' When a buyer exists, the payment part is always the single code 3,
                        ' whatever rows dtVrstePlacanja holds.
                        s.Write(stringsheader)
                    Else
                        ' With more than one payment kind, one T line is written per kind,
                        ' carrying its code and amount. For example, Vrsta 0 with 20,00 and Vrsta
                        ' 1 with 30,00 give ";0;20.00" and ";1;30.00". All three branches produce
                        ' the same shape.
                        If dtVrstePlacanja.Rows.Count > 1 Then
                            'čekovno/pologi
                            For i = 0 To dtVrstePlacanja.Rows.Count - 1
                                If dtVrstePlacanja.Rows(i)("Vrsta") = 0 Then
                                    stringsheader = "T,1,______,_,__;0;" & Replace(dtVrstePlacanja.Rows(i)("Iznos"), ",", ".") & vbCrLf
                                ElseIf dtVrstePlacanja.Rows(i)("Vrsta") = 1 Then
                                    stringsheader = "T,1,______,_,__;1;" & Replace(dtVrstePlacanja.Rows(i)("Iznos"), ",", ".") & vbCrLf
                                Else
                                    stringsheader = "T,1,______,_,__;" & dtVrstePlacanja.Rows(i)("Vrsta") & ";" & Replace(dtVrstePlacanja.Rows(i)("Iznos"), ",", ".") & vbCrLf
                                End If

                                s.Write(stringsheader)
                            Next
                        Else
                            ' negotovinski
                            If dtVrstePlacanja.Rows(0)("Vrsta") = 0 Then
                                ' With a single payment kind, no amount is written. Vrsta 0 leaves
                                ' the code empty, and any other value is written as its number.
                                stringsheader = "T,1,______,_,__;" & vbCrLf
                            ElseIf dtVrstePlacanja.Rows(0)("Vrsta") = 1 Then
                                stringsheader = "T,1,______,_,__;1" & vbCrLf
                            Else
                                stringsheader = "T,1,______,_,__;" & dtVrstePlacanja.Rows(0)("Vrsta") & vbCrLf
                            End If
                            s.Write(stringsheader)
                        End If
                    End If
                    ' Closing the writer here finishes the file before the copy below runs. The
                    ' Dispose at End Using after Close does no further harm.
                    s.Flush()
                    s.Close()
                Else 'storno ili reklamacija
                    ' The storno/reklamacija K line carries RacuniG.BrRacuna from the first item
                    ' row.
                    stringsheader = "K,1,______,_,__;" & dtStavke.Rows(0)("BrRacuna") & vbCrLf
                    s.Write(stringsheader)

                    ' The footer and item lines repeat the sale layout, with one difference noted
                    ' at the non-MEP1000 S line below.
                    If GetSetting(myEXEname, "Param", "ImaOpcijuFootera", "1") = "1" Then
                        stringsheader = "V,1,______,_,__;+6Usluzio: " & PretvoriHRSlova(pNazivKomit) & vbCrLf
                        stringsheader = stringsheader & "V,1,______,_,__;+7Stol: " & dtStavke.Rows(0)("Stol") & vbCrLf
                        s.Write(stringsheader)

                    End If

                    ' mogu i više s istim jedinstveni brojacem,artikal,cijena,popust

                    For i = 0 To dtStavke.Rows.Count - 1
                        Dim mNaziv As String = dtStavke.Rows(i)("Naziv")
                        mNaziv = Replace(mNaziv, ",", ".")
                        mNaziv = Trim(mNaziv)
                        Thread.Sleep(2)
                        If GetSetting(myEXEname, "Param", "OtvorenaCijenaMEP1000", "1") = "1" Then
                            stringsheader = "S,1,______,_,__;" & Format(dtStavke.Rows(i)("BrStavke"), "#0 ") & PretvoriHRSlova(mNaziv) & ";" & Replace(dtStavke.Rows(i)("MPC"), ",", ".") & ";" & Replace(dtStavke.Rows(i)("Kolicina"), ",", ".") & ";1;1;" & mPDVID(dtStavke.Rows(i)("IDArtikla"), False) & ";" & "0" & ";" & Format(Date.Now, "yyMMddffffff") & i & ";" & IIf(dtStavke.Rows(i)("Popust") > 0, Replace(dtStavke.Rows(i)("Popust"), ",", "."), "") & ";" & vbCrLf
                        Else
                            ' In this branch, the non-MEP1000 S line ends after IDArtikla and has
                            ' no discount field.
                            stringsheader = "S,1,______,_,__;" & PretvoriHRSlova(mNaziv) & ";" & Replace(dtStavke.Rows(i)("MPC"), ",", ".") & ";" & Replace(dtStavke.Rows(i)("Kolicina"), ",", ".") & ";1;1;" & mPDVID(dtStavke.Rows(i)("IDArtikla"), False) & ";" & "0" & ";" & dtStavke.Rows(i)("IDArtikla") & ";" & vbCrLf
                        End If
                        s.Write(stringsheader)
                    Next
                    ' ovdje riješi podnožje, načini plaćanja i društveni servis
                    If ImaKupca Then
                        ' virmanski
                        stringsheader = "T,1,______,_,__;3" & vbCrLf
                        ' The payment part follows the same rules as the sale branch: code 3 for a
                        ' buyer, amounts for several kinds, and a bare code for one kind.
                        s.Write(stringsheader)
                    Else
                        If dtVrstePlacanja.Rows.Count > 1 Then
                            'čekovno/pologi
                            For i = 0 To dtVrstePlacanja.Rows.Count - 1
                                If dtVrstePlacanja.Rows(i)("Vrsta") = 0 Then
                                    stringsheader = "T,1,______,_,__;0;" & Replace(dtVrstePlacanja.Rows(i)("Iznos"), ",", ".") & vbCrLf
                                ElseIf dtVrstePlacanja.Rows(i)("Vrsta") = 1 Then
                                    stringsheader = "T,1,______,_,__;1;" & Replace(dtVrstePlacanja.Rows(i)("Iznos"), ",", ".") & vbCrLf
                                Else
                                    stringsheader = "T,1,______,_,__;" & dtVrstePlacanja.Rows(i)("Vrsta") & ";" & Replace(dtVrstePlacanja.Rows(i)("Iznos"), ",", ".") & vbCrLf
                                End If

                                s.Write(stringsheader)
                            Next
                        Else
                            ' negotovinski
                            If dtVrstePlacanja.Rows(0)("Vrsta") = 0 Then
                                stringsheader = "T,1,______,_,__;" & vbCrLf
                            ElseIf dtVrstePlacanja.Rows(0)("Vrsta") = 1 Then
                                stringsheader = "T,1,______,_,__;1" & vbCrLf
                            Else
                                stringsheader = "T,1,______,_,__;" & dtVrstePlacanja.Rows(0)("Vrsta") & vbCrLf
                            End If
                            s.Write(stringsheader)
                        End If
                    End If
                    ' The file is complete at this point. The reklamacija updates below run before
                    ' the copy to the printer folder.
                    s.Flush()
                    s.Close()


                    ' Every listed column is multiplied by -1 in RacuniS, RacuniP, RacuniPorezi,
                    ' RacuniN and RacuniMenu for this ID. A second reklamacija call would flip the
                    ' signs back. These updates come before the copy, so a copy failure still
                    ' returns False after they have run in mTransaction. CommandTimeout 0 removes
                    ' the command time limit.
                    If mReklamacija Then
                        Dim SelDG As String = ""
                        Dim SelCMD As SqlClient.SqlCommand
                        SelCMD = New SqlClient.SqlCommand("", myConnection, mTransaction)
                        SelCMD.CommandTimeout = 0
                        SelDG = "UPDATE RacuniS SET Kolicina=Kolicina * -1,Iznos=Iznos * -1,UkIznos=UkIznos * -1 where ID=" & IDRacuna
                        SelCMD.CommandText = SelDG
                        SelCMD.ExecuteNonQuery()
                        SelDG = "UPDATE RacuniP SET Iznos=Iznos * -1 where ID=" & IDRacuna
                        SelCMD.CommandText = SelDG
                        SelCMD.ExecuteNonQuery()
                        SelDG = "UPDATE RacuniPorezi SET Osnovica=Osnovica * -1,IznosPoreza=IznosPoreza * -1 where ID=" & IDRacuna
                        SelCMD.CommandText = SelDG
                        SelCMD.ExecuteNonQuery()
                        SelDG = "UPDATE RacuniN SET Kolicina=Kolicina * -1 where ID=" & IDRacuna
                        SelCMD.CommandText = SelDG
                        SelCMD.ExecuteNonQuery()
                        SelDG = "UPDATE RacuniMenu SET Kolicina=Kolicina * -1 where ID=" & IDRacuna
                        SelCMD.CommandText = SelDG
                        SelCMD.ExecuteNonQuery()
                    End If

                End If
            End Using
            Try
                ' dat is reused here for the destination name taken from the registry. A storno
                ' prepends "storno_", so a name X becomes storno_X; a reklamacija keeps the plain
                ' name.
                dat = GetSetting(myEXEname, "Param", "FiskalnaDatSend", "")
                If mStorno Then
                    dat = "storno_" & dat
                End If
                ' The two-argument File.Copy does not overwrite. If a file of that name is still
                ' in the folder, the exception goes on to the outer Catch and the call returns False.
                System.IO.File.Copy(pathDir & "Racun.tom", GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & dat)
            Catch ex As Exception
                ' The exception is rethrown unchanged, so the outer Catch shows its message and
                ' returns False.
                Throw
            End Try
            ' After a fixed two-second wait, True is returned. No response from the printer is
            ' read.
            Threading.Thread.Sleep(2000)
            poruka_radim(True, "", "")
            Application.DoEvents()
            Return True

        Catch ex As Exception
            ' Any failure in the queries, the file writing, the updates or the copy ends here. The
            ' message is shown and False is returned.
            poruka_radim(True, "", "")
            Application.DoEvents()
            moj_msgbox(ex.Message, "Msgbox", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            Return False
        End Try

    End Function
End Module
