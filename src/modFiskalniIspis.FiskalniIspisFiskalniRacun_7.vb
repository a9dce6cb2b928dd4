' Builds a text command file for an external fiscal printer program from one stored receipt, runs
' that program and then checks its response. The function first requires two registry settings,
' then reads the receipt lines, the operator name and the optional customer data from the
' database. It writes either a sale sequence or a storno sequence into the send file. Next it
' calls the configured printer program with COM1 at 115200 and waits for it to exit. Finally it
' passes the receipt ID to ProvjeraFiskalnogOdgovora_0. The busy message from poruka_radim is
' cleared on every exit except the two setting checks.
Imports System.IO
Partial Module modFiskalniIspis
    ''' <summary>
    ''' Returns True after a send, and also when the receipt has no printable lines. Returns False
    ''' when a setting is missing or an exception is caught. mStorno chooses between the sale layout
    ''' and the storno layout.
    ''' </summary>
    Public Function FiskalniIspisFiskalniRacun_7(ByVal IDRacuna As Long, ByVal mStorno As Boolean) As Boolean
        Try


            ' The IOSA value goes into every 48 header line, so the function stops here before
            ' touching any file.
            If GetSetting(myEXEname, "Param", "IOSA", "") = "" Then
                Poruka("NEDOSTAJE IOSA BROJ")
                Application.DoEvents()
                FiskalniIspisFiskalniRacun_7 = False
                Exit Function
            End If

            ' The send-file name is part of every path used below (delete, write and Shell), so it
            ' must be present.
            If GetSetting(myEXEname, "Param", "FiskalnaDatSend", "") = "" Then
                Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
                Application.DoEvents()
                FiskalniIspisFiskalniRacun_7 = False
                Exit Function
            End If
            ObrisiDirSalji()
            poruka_radim()
            Application.DoEvents()


            Dim mIOSA As String = GetSetting(myEXEname, "Param", "IOSA", "")
            Dim mVrstaPlacanja As String = "0"
            Dim mKupacSaIsporukom As Boolean = False
            ' This 13-character default is kept whenever no customer record supplies an MB of
            ' exactly 13 characters.
            Dim mKupacMB As String = "1234567890123"
            Dim mKupacPB As String = " "
            Dim mKupacTvr As String = " "
            Dim mKupacAdr As String = ""
            Dim mKupacMjesto As String = ""
            Dim mKupacTel As String = ""
            Dim mKupacFax As String = ""

            Dim mOperater As String = ""
            Dim mTra1 As String = ""
            Dim mTra2 As String = ""
            Dim mTra3 As String = ""
            Dim mTra4 As String = ""

            Dim dtTotal As DataTable

            ' Tra1 to Tra4 come from the kase row matched by the MT and BrKase settings, each
            ' defaulting to "0". If no row matches, they stay empty.
            dtTotal = SelectResult("Select Tra1,Tra2,Tra3,Tra4 from kase where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and BrKase=" & GetSetting(myEXEname, "Param", "BrKase", "0"))
            If dtTotal.Rows.Count > 0 Then
                mTra1 = dtTotal.Rows(0).Item("Tra1")
                mTra2 = dtTotal.Rows(0).Item("Tra2")
                mTra3 = dtTotal.Rows(0).Item("Tra3")
                mTra4 = dtTotal.Rows(0).Item("Tra4")
            End If

            Dim dt As DataTable
            ' The inner query groups RacuniS lines by article, price and discount and sums their
            ' quantities. The outer filter keeps only groups with a positive total, so an article
            ' entered as 2 and then -2 at the same price and discount sums to 0 and is dropped.
            ' The payment type comes from a top 1 RacuniP row for the receipt, so a receipt
            ' without any RacuniP row yields no rows at all. Names are cut to 32 characters and
            ' rows are ordered by name.
            dt = SelectResult(" Select x.BrRacuna" & _
                                ",x.Kupac,x.BrojR1,x.Operater,x.IDArtikla,x.Kolicina" & _
                                ",x.MPC,x.Popust,x.Naziv,x.Porez,x.Vrsta from (Select RacuniG.BrRacuna" & _
                                ", RacuniG.Kupac, RacuniG.BrojR1, RacuniG.Operater, RacuniS.IDArtikla" & _
                                ",  sum(RacuniS.Kolicina) as Kolicina, Racunis.MPC" & _
                                ", CONVERT(DECIMAL(18,2),RacuniS.Popust) as Popust" & _
                                ",  substring(Artikli.Naziv,1,32) as Naziv, Artikli.Porez" & _
                                ", VrstePlacanja.Vrsta from RacuniS " & _
                                " inner join RacuniG on RacuniS.ID = RacuniG.ID" & _
                                " inner join Artikli on RacuniS.IDArtikla = Artikli.ID " & _
                                " inner join VrstePlacanja on VrstePlacanja.ID = (Select top 1 RacuniP.IDPlacanja from RacuniP where RacuniP.ID = RacuniS.ID) " & _
                                " where RacuniS.ID = " & IDRacuna & _
                                " group by RacuniG.BrRacuna, RacuniG.Kupac, RacuniG.BrojR1, RacuniG.Operater, RacuniS.IDArtikla," & _
                                "Racunis.MPC, RacuniS.Popust, Artikli.Naziv, " & _
                                " Artikli.Porez, VrstePlacanja.Vrsta)x where x.Kolicina>0 order by Naziv")
            ' When there are no printable lines, nothing is written or sent, but the call still
            ' counts as success.
            If dt.Rows.Count = 0 Then
                poruka_radim(True)
                Return True
            End If

            ' The payment subquery depends only on the receipt ID, so the first row's Vrsta holds
            ' for all rows.
            mVrstaPlacanja = dt.Rows(0).Item("Vrsta")

            Dim dtt As DataTable
            ' The operator ID from the first row selects the name, which is cut to 32 characters.
            dtt = SelectResult("select ImeOperatera from Operateri where ID = " & dt.Rows(0).Item("Operater"))
            If dtt.Rows.Count > 0 Then
                mOperater = Mid(dtt.Rows(0).Item("ImeOperatera"), 1, 32)
            End If

            ' Customer data is used only when both Kupac and BrojR1 are non-zero. Otherwise no 55
            ' line is written.
            If dt.Rows(0).Item("Kupac") <> 0 And dt.Rows(0).Item("BrojR1") <> 0 Then
                mKupacSaIsporukom = True
                Dim dttt As DataTable = SelectResult(" Select MB, PB, NazivTvrtke, Adresa" & _
                                                          ", PTT, Grad,Drzava, Tel1, Fax " & _
                                                          " from Adresar where ID=" & dt.Rows(0).Item("Kupac"))
                ' A non-zero row count converts to True here.
                If dttt.Rows.Count Then

                    ' An MB of any length other than 13, including an empty one, falls back to the
                    ' default value.
                    If Len(dttt.Rows(0).Item("MB").ToString) <> 13 Then
                        mKupacMB = "1234567890123"
                    Else
                        mKupacMB = dttt.Rows(0).Item("MB")
                    End If

                    If Len(dttt.Rows(0).Item("PB").ToString) = 0 Then
                        mKupacPB = " "
                    Else
                        mKupacPB = dttt.Rows(0).Item("PB")
                    End If

                    If Len(dttt.Rows(0).Item("NazivTvrtke").ToString) = 0 Then
                        mKupacTvr = "NEMA NAZIVA TVRTKE"
                    Else
                        mKupacTvr = Mid(dttt.Rows(0).Item("NazivTvrtke"), 1, 32)
                    End If

                    mKupacAdr = Mid(dttt.Rows(0).Item("Adresa").ToString, 1, 32)
                    ' Postal code, city and country are joined with single spaces and then cut to
                    ' 32 characters, so a 40-character result loses its last 8.
                    mKupacMjesto = Mid(dttt.Rows(0).Item("PTT") & " " & dttt.Rows(0).Item("Grad") & " " & dttt.Rows(0).Item("Drzava"), 1, 32)
                    mKupacTel = Mid("Tel: " & dttt.Rows(0).Item("Tel1"), 1, 32)
                    mKupacFax = Mid("Fax: " & dttt.Rows(0).Item("Fax"), 1, 32)

                End If
            Else
                mKupacSaIsporukom = False
            End If

            'DEl
            If Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", "")) <> "" Then
                Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""))
            End If

            'Ispis fiskalne datoteke
            Using writer As System.IO.StreamWriter = New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), True)

                If mStorno = False Then

                    Dim LineFiskal1 As String

                    For i = 0 To dt.Rows.Count - 1
                        ' Each article produces two 107 lines carrying tax, article ID, price and
                        ' name. Replacing commas makes the decimal separator a dot, so 12,50
                        ' becomes 12.50.
                        LineFiskal1 = "107,1,______,_,__;2;" & dt.Rows(i).Item("Porez") & ";" & dt.Rows(i).Item("IDArtikla") & ";" & Replace(dt.Rows(i).Item("MPC"), ",", ".") & ";" & dt.Rows(i).Item("Naziv") & ";" & vbCrLf
                        LineFiskal1 = LineFiskal1 & "107,1,______,_,__;4;" & dt.Rows(i).Item("IDArtikla") & ";" & Replace(dt.Rows(i).Item("MPC"), ",", ".") & ";;" & vbCrLf
                        writer.Write(LineFiskal1)
                    Next

                    ' This is the sale header with the IOSA and field value 1. The storno header
                    ' uses 3 and adds the receipt number.
                    LineFiskal1 = "48,1,______,_,__;" & mIOSA & ";" & "1;000000;;;" & vbCrLf
                    writer.Write(LineFiskal1)

                    For i = 0 To dt.Rows.Count - 1
                        ' The discount is written with a leading minus, so a Popust of 10,00
                        ' becomes ;-10.00;.
                        LineFiskal1 = "52,1,______,_,__;" & dt.Rows(i).Item("IDArtikla") & ";" & Replace(dt.Rows(i).Item("Kolicina"), ",", ".") & ";-" & Replace(dt.Rows(i).Item("Popust"), ",", ".") & ";" & vbCrLf
                        writer.Write(LineFiskal1)
                    Next


                    ' The payment line, the optional 55 customer line and the closing 56 line are
                    ' built into one string and written together with one extra blank line.
                    LineFiskal1 = "53,1,______,_,__;" & mVrstaPlacanja & ";;" & vbCrLf

                    If mKupacSaIsporukom Then
                        LineFiskal1 = LineFiskal1 & _
                        "55,1,______,_,__;" & mKupacMB & _
                        ";" & mKupacTvr & ";" & mKupacMjesto & ";" & mKupacAdr & ";" & vbCrLf
                    End If

                    LineFiskal1 = LineFiskal1 & "56,1,______,_,__;" & vbCrLf
                    writer.Write(LineFiskal1 & vbCrLf)
                    writer.Flush()
                    ' The file is flushed and closed before Shell, so the external program reads
                    ' the complete content.
                    writer.Close()

                    ' Passing True as the wait argument blocks until the program exits, so the
                    ' response check below runs only after the printer program has finished.
                    Shell(GetSetting(myEXEname, "Param", "FiskalniPrinterProgram", "") & " COM1 115200 " & GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), vbHide, True)

                    ' A failed response check only shows a message, and the function still returns
                    ' True.
                    If ProvjeraFiskalnogOdgovora_0(IDRacuna, False) = False Then
                        Poruka("GREŠKA PRI AŽURIRANJU FISKALNOG BROJA RAČUNA")
                        Application.DoEvents()
                    End If

                Else

                    Dim LineFiskal0 As String
                    ' The storno header carries field value 3 and the original BrRacuna.
                    LineFiskal0 = "48,1,______,_,__;" & mIOSA & ";3;000000;;" & dt.Rows(0).Item("BrRacuna") & ";" & vbCrLf
                    writer.Write(LineFiskal0)

                    For i = 0 To dt.Rows.Count - 1
                        ' Rows whose quantity text starts with a minus sign are skipped. Storno
                        ' lines carry no discount field.
                        If Mid(dt.Rows(i).Item("Kolicina"), 1, 1) <> "-" Then
                            LineFiskal0 = "52,1,______,_,__;" & dt.Rows(i).Item("IDArtikla") & ";" & Replace(dt.Rows(i).Item("Kolicina"), ",", ".") & ";;" & vbCrLf
                            writer.Write(LineFiskal0)
                        End If
                    Next

                    ' The payment field is left empty in storno.
                    LineFiskal0 = "53,1,______,_,__;;;" & vbCrLf

                    If mKupacSaIsporukom Then
                        ' Unlike the sale line, the storno customer line also includes PB, phone
                        ' and fax.
                        LineFiskal0 = LineFiskal0 & _
                        "55,1,______,_,__;" & mKupacMB & _
                        ";" & mKupacPB & ";" & mKupacTvr & ";" & mKupacAdr & ";" & mKupacMjesto & ";" & mKupacTel & ";" & mKupacFax & ";" & vbCrLf
                    End If

                    LineFiskal0 = LineFiskal0 & "56,1,______,_,__;" & vbCrLf
                    writer.Write(LineFiskal0 & vbCrLf)
                    writer.Flush()
                    writer.Close()

                    Shell(GetSetting(myEXEname, "Param", "FiskalniPrinterProgram", "") & " COM1 115200 " & GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), vbHide, True)

                    ' True tells the response check that this was a storno.
                    If ProvjeraFiskalnogOdgovora_0(IDRacuna, True) = False Then
                        Poruka("GREŠKA PRI AŽURIRANJU FISKALNOG BROJA RAČUNA")
                        Application.DoEvents()
                    End If

                End If
            End Using
            poruka_radim(True)
            Application.DoEvents()
            Return True

        Catch ex As Exception
            poruka_radim(True)
            Application.DoEvents()
            ' Any exception, including file, database or Shell failures, clears the busy message,
            ' shows the exception text and falls through to return False.
            moj_msgbox(ex.Message)
        End Try
        Return False
    End Function

End Module
