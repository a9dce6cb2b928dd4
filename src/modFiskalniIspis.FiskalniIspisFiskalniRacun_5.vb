' Prints a fiscal receipt by shelling out to the external program named in the
' FiskalniPrinterProgram setting, and also resends failed print files and prints fiscal reports.
' Each command is passed as a command-line argument. Each Shell call waits for that program to
' exit, so an output.txt found in the program's folder afterwards is the reply to that command.
' The main function reads the invoice, its payments, the register header lines and optional
' customer data from the database. It then checks and sets up the printer with PRINTER, DATETIME,
' COP and VAT, and for a non-storno call writes the header options and the customer, item and
' payment files under SALJI before issuing REC. A second routine copies saved error files back
' into SALJI, and a third prints a daily or interim report through pr.
Imports System.IO
Imports RestSharp
Imports System.Web.Script
Imports System.Web.Script.Serialization
Imports Gma.QrCodeNet.Encoding
Imports Ionic.Zip
Imports System.IO.Compression
Imports System.Drawing.Printing

Imports System.Text.RegularExpressions
Imports System.ServiceModel

Partial Module modFiskalniIspis

    ''' <summary>
    ''' Returns False when a required setting is missing, the printer reply to PRINTER contains ERR,
    ''' or an exception occurs. Otherwise it returns True, including when the invoice has no
    ''' positive quantity lines. With mStorno True only the check and setup commands run and no
    ''' receipt is sent.
    ''' </summary>
    Public Function FiskalniIspisFiskalniRacun_5(ByVal IDRacuna As Long, ByVal mStorno As Boolean) As Boolean
        'IDRacuna moze biti od fiskalnog ili nefiskalnog nakon zatvaranja dana

        Try
            ' Both the IOSA and FiskalnaDatSend settings must be non-empty before any folder is
            ' cleared or any command is sent.
            If GetSetting(myEXEname, "Param", "IOSA", "") = "" Then
                Poruka("NEDOSTAJE FISKALNA OZNAKA PRINTERA")
                Application.DoEvents()
                Return False
            End If

            If GetSetting(myEXEname, "Param", "FiskalnaDatSend", "") = "" Then
                Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
                Application.DoEvents()
                Return False
            End If

            'brisem mjesto gdje se radi
            ObrisiDirSalji()

            ' Every return path after this call, including the exception handler, calls
            ' poruka_radim with True, so this False call is always paired with a closing call.
            poruka_radim(False, "", "")
            Application.DoEvents()


            Dim mIOSA As String = GetSetting(myEXEname, "Param", "IOSA", "")
            Dim mMB As String = ""
            ' Only the first Config row is read; an empty table leaves mMB as an empty string.
            Dim TablIP As DataTable = SelectResult(" Select * From Config ")
            If TablIP.Rows.Count <> 0 Then mMB = TablIP.Rows(0)("MB")


            Dim mFR1 As String = GetSetting(myEXEname, "Param", "HEA1", "")
            Dim mFR2 As String = GetSetting(myEXEname, "Param", "HEA2", "")
            Dim mFR3 As String = GetSetting(myEXEname, "Param", "HEA3", "")
            Dim mFR4 As String = GetSetting(myEXEname, "Param", "HEA4", "")
            Dim mFR5 As String = GetSetting(myEXEname, "Param", "HEA5", "")
            Dim tblKupacInfoDat As Boolean = False

            Dim FPP = GetSetting(myEXEname, "Param", "FiskalniPrinterProgram", "")
            Dim KK, tblR, tblK, tblP As DataTable
            Dim StR, mOZ, mNaz, mPB, mDeklaracija As String
            Dim mTel As String
            Dim mStr As String
            Dim mImeOperatera As String

            ' Default of 13 characters, the same length the customer MB check requires. It is used
            ' whenever no customer is attached or the customer MB has any other length.
            mDeklaracija = "1234567890123"
            StR = " "
            mNaz = " "
            mOZ = ""
            mPB = ""
            mTel = ""
            mStr = ""
            mImeOperatera = ""

            Dim OPoz1 As String
            Dim OPoz2 As String
            Dim OPoz3 As String
            Dim OPoz4 As String
            OPoz1 = "" : OPoz2 = "" : OPoz3 = "" : OPoz4 = ""


            ' The Kase row is chosen by the MT and BrKase settings; Val with CLng turns a missing
            ' or non-numeric value into 0. If no row matches, OPoz1 to OPoz4 stay empty, so header
            ' options 6 to 9 are sent blank.
            KK = SelectResult("Select Tra1,Tra2,Tra3,Tra4 from kase where MT=" & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))) & " and BrKase=" & CLng(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
            If KK.Rows.Count > 0 Then
                OPoz1 = KK.Rows(0)("Tra1")
                OPoz2 = KK.Rows(0)("Tra2")
                OPoz3 = KK.Rows(0)("Tra3")
                OPoz4 = KK.Rows(0)("Tra4")
            End If

            ' Grouping sums the quantities of one article sold at the same price and discount into
            ' a single line, and the outer filter drops net totals of zero or less. For example, 2
            ' sold and 2 returned net to 0 and are not printed. Names are cut to 32 characters,
            ' the discount is rounded to two decimals, and rows are ordered by name.
            tblR = SelectResult(" Select x.BrRacuna,x.Kupac,x.BrojR1,x.Operater,x.IDArtikla,x.Kolicina,x.MPC,x.Popust,x.Naziv,x.Porez from (Select RacuniG.BrRacuna, RacuniG.Kupac, RacuniG.BrojR1, RacuniG.Operater, RacuniS.IDArtikla, " &
               " sum(RacuniS.Kolicina) as Kolicina, Racunis.MPC, CONVERT(DECIMAL(18,2),RacuniS.Popust) as Popust, " &
               " substring(Artikli.Naziv,1,32) as Naziv, Artikli.Porez " &
               "from RacuniS " &
               " inner join RacuniG on RacuniS.ID = RacuniG.ID inner join Artikli on RacuniS.IDArtikla = Artikli.ID " &
               " where RacuniS.ID = " & IDRacuna & " " &
               "group by RacuniG.BrRacuna, RacuniG.Kupac, RacuniG.BrojR1, RacuniG.Operater, RacuniS.IDArtikla,Racunis.MPC, RacuniS.Popust, Artikli.Naziv, " &
               " Artikli.Porez) as x where x.Kolicina>0 order by Naziv")
            ' An invoice with no positive lines sends nothing to the printer and still counts as
            ' success.
            If tblR.Rows.Count = 0 Then
                poruka_radim(True, "", "")
                Return True
            End If

            tblP = SelectResult("select * from RacuniP inner join VrstePlacanja on vrsteplacanja.ID = RacuniP.IDPlacanja " & _
                              " where RacuniP.ID = " & IDRacuna)


            ' Every row comes from one RacuniG record, so the operator is taken from the first
            ' row.
            KK = SelectResult("select ImeOperatera from Operateri where ID = " & tblR.Rows(0)("Operater"))
            If KK.Rows.Count > 0 Then
                mImeOperatera = Mid(KK.Rows(0)("ImeOperatera"), 1, 32)
            End If


            Dim mParam As String
            mParam = "PRINTER"
            ' Wait is True, so execution blocks until the external program exits and its reply
            ' file is complete before it is read.
            Shell(FPP + " " + mParam, AppWinStyle.MinimizedFocus, True)

            ' The reply is expected in output.txt next to the executable, resolved from the full
            ' path of the FiskalniPrinterProgram setting. If the file is missing, the check is
            ' skipped and processing continues.
            If System.IO.File.Exists(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(FPP)) + "\output.txt") Then
                Dim reader As System.IO.StreamReader
                Dim line As String
                reader = New System.IO.StreamReader(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(FPP)) + "\output.txt")
                line = reader.ReadLine

                If Not String.IsNullOrEmpty(line) Then
                    If line.Contains("ERR") Then
                        MessageBox.Show("Nema komunikacije s printerom !")
                        reader.Close() : reader.Dispose()
                        ' The reply file is deleted on every path so the next command's check
                        ' cannot read an old reply.
                        Kill(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(FPP)) + "\output.txt")
                        poruka_radim(True, "", "")
                        Return False
                    End If
                End If
                reader.Close() : reader.Dispose()
                Kill(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(FPP)) + "\output.txt")
            End If

            mParam = "DATETIME"
            Shell(FPP + " " + mParam, AppWinStyle.MinimizedFocus, True)
            Dim errExist As Boolean = False
            If System.IO.File.Exists(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(FPP)) + "\output.txt") Then
                Dim reader As System.IO.StreamReader = New System.IO.StreamReader(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(FPP)) + "\output.txt")
                Dim line As String
                line = reader.ReadLine

                If Not String.IsNullOrEmpty(line) Then
                    If line.Contains("ERR") Then
                        errExist = True
                    End If
                End If

                ' The clock is set only when the query reply contains ERR. The date is formatted
                ' with the invariant culture so the slashes stay literal; the time uses the
                ' current culture.
                If errExist = True Then
                    mParam = "DATETIME " & DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) + " " + DateTime.Now.ToString("HH:mm:ss")
                    Shell(FPP + " " + mParam, AppWinStyle.MinimizedFocus, True)
                End If
                reader.Close() : reader.Dispose()
                Kill(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(FPP)) + "\output.txt")
            End If

            mParam = "COP"
            Shell(FPP + " " + mParam, AppWinStyle.MinimizedFocus, True)
            Dim licencirani As Boolean = True
            If System.IO.File.Exists(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(FPP)) + "\output.txt") Then
                Dim reader As System.IO.StreamReader = New System.IO.StreamReader(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(FPP)) + "\output.txt")
                Dim line As String
                line = reader.ReadLine

                If Not String.IsNullOrEmpty(line) Then
                    ' The setup command is sent when the first reply line contains "0 0 0 0" or is
                    ' empty. It is not sent when the reply has other text or when no reply file
                    ' exists.
                    If Not line.Contains("0 0 0 0") Then
                        licencirani = False
                    End If
                End If

                If licencirani = True Then

                    mParam = "COP 0 2 LEI 1"
                    Shell(FPP + " " + mParam, AppWinStyle.MinimizedFocus, True)
                End If
                reader.Close() : reader.Dispose()
                Kill(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(FPP)) + "\output.txt")
            End If

            ' These three values are passed to the VAT command and are also compared, as strings,
            ' with each article's Porez to pick the letter A, B or C.
            Dim stopo1 As String, stopo2 As String, stopo3 As String, porezSlovo As String
            stopo1 = "20" : stopo2 = "9" : stopo3 = "24"
            porezSlovo = "A"

            mParam = "VAT"
            Shell(FPP + " " + mParam, AppWinStyle.MinimizedFocus, True)
            Dim licencirano As Boolean = True
            If System.IO.File.Exists(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(FPP)) + "\output.txt") Then
                Dim reader As System.IO.StreamReader = New System.IO.StreamReader(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(FPP)) + "\output.txt")
                Dim line As String
                line = reader.ReadLine

                If Not String.IsNullOrEmpty(line) Then
                    If Not line.Contains("0 0 0 0") Then
                        licencirano = False
                    End If
                End If

                ' Same rule as for COP: the rates are written only after a reply that is empty or
                ' contains "0 0 0 0".
                If licencirano = True Then
                    mParam = "VAT " & stopo1 & " " & stopo2 & " " & stopo3
                    Shell(FPP + " " + mParam, AppWinStyle.MinimizedFocus, True)
                End If
                reader.Close() : reader.Dispose()
                Kill(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(FPP)) + "\output.txt")
            End If

            If Not mStorno Then

                ' Header options 0 to 4 come from the HEA1 to HEA5 settings, option 5 is sent
                ' empty, and options 6 to 9 come from the Kase Tra fields.
                mParam = "HFOPT 0 " & mFR1
                Shell(FPP + " " + mParam, AppWinStyle.MinimizedFocus, True)
                mParam = "HFOPT 1 " & mFR2
                Shell(FPP + " " + mParam, AppWinStyle.MinimizedFocus, True)
                mParam = "HFOPT 2 " & mFR3
                Shell(FPP + " " + mParam, AppWinStyle.MinimizedFocus, True)


                mParam = "HFOPT 3 " & mFR4
                Shell(FPP + " " + mParam, AppWinStyle.MinimizedFocus, True)

                mParam = "HFOPT 4 " & mFR5
                Shell(FPP + " " + mParam, AppWinStyle.MinimizedFocus, True)

                mParam = "HFOPT 5 "
                Shell(FPP + " " + mParam, AppWinStyle.MinimizedFocus, True)


                mParam = "HFOPT 6 " & OPoz1
                Shell(FPP + " " + mParam, AppWinStyle.MinimizedFocus, True)

                mParam = "HFOPT 7 " & OPoz2
                Shell(FPP + " " + mParam, AppWinStyle.MinimizedFocus, True)

                mParam = "HFOPT 8 " & OPoz3
                Shell(FPP + " " + mParam, AppWinStyle.MinimizedFocus, True)

                mParam = "HFOPT 9 " & OPoz4
                Shell(FPP + " " + mParam, AppWinStyle.MinimizedFocus, True)

                ' Customer data is sent only when both Kupac and BrojR1 are non-zero.
                If tblR.Rows(0)("Kupac") <> 0 And tblR.Rows(0)("BrojR1") <> 0 Then
                    tblKupacInfoDat = True

                    tblK = SelectResult(" Select MB, PB, NazivTvrtke, Adresa, PTT, Grad,Drzava, Tel1, Fax " & _
                                      " from Adresar where ID=" & tblR.Rows(0)("Kupac"))


                    If tblK.Rows.Count <> 0 Then
                        ' The customer MB replaces the default only if it has exactly 13
                        ' characters.
                        If Not Len(tblK.Rows(0)("MB").ToString) = 13 Then
                            mDeklaracija = "1234567890123"
                        Else
                            mDeklaracija = tblK.Rows(0)("MB")
                        End If
                        ' An empty PB becomes a single space, so its line in kupacRO.txt is never
                        ' blank.
                        If Len(tblK.Rows(0)("PB").ToString) = 0 Then
                            StR = " "
                        Else
                            StR = tblK.Rows(0)("PB")
                        End If


                        If Len(tblK.Rows(0)("NazivTvrtke").ToString) = 0 Then
                            mNaz = "NEMA NAZIVA TVRTKE"
                        Else
                            ' Each customer line is cut to 32 characters with Mid. For example,
                            ' postcode, city and country are joined with single spaces and then
                            ' truncated as one string.
                            mNaz = Mid(tblK.Rows(0)("NazivTvrtke"), 1, 32)
                        End If

                        mOZ = Mid(tblK.Rows(0)("Adresa").ToString, 1, 32)

                        mPB = Mid(tblK.Rows(0)("PTT") & " " & tblK.Rows(0)("Grad") & " " & tblK.Rows(0)("Drzava"), 1, 32)


                        ' The Tel: and Fax: prefixes are always written, even when the database
                        ' field is empty.
                        mTel = Mid("Tel: " & tblK.Rows(0)("Tel1"), 1, 32)

                        mStr = Mid("Fax: " & tblK.Rows(0)("Fax"), 1, 32)

                    End If

                    ' The writers open in append mode, so an existing file is deleted first;
                    ' otherwise old lines would stay in front of the new ones.
                    If FileSystem.Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter",
                                              "C:\T1994") + "\SALJI\kupacRO.txt") <> "" Then Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter",
                                              "C:\T1994") + "\SALJI\kupacRO.txt")

                    ' Seven lines are written in a fixed order: MB, PB, name, address,
                    ' post/city/country, telephone and fax. The TXT command then sends the file.
                    Using ts As New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter",
                                              "C:\T1994") + "\SALJI\kupacRO.txt", True)
                        mParam = mDeklaracija + vbCrLf
                        mParam = mParam & StR + vbCrLf
                        mParam = mParam & mNaz + vbCrLf
                        mParam = mParam & mOZ + vbCrLf
                        mParam = mParam & mPB + vbCrLf
                        mParam = mParam & mTel + vbCrLf
                        mParam = mParam & mStr + vbCrLf

                        ts.Write(mParam)
                    End Using
                    Shell(FPP + " " + "TXT " + GetSetting(myEXEname, "Param", "PathFiskalniPrinter",
                                              "C:\T1994") + "\SALJI\kupacRO.txt", AppWinStyle.MinimizedFocus, True)
                Else
                    tblKupacInfoDat = False

                End If


                If FileSystem.Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter",
                                          "C:\T1994") + "\SALJI\stavkeRO.txt") <> "" Then Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter",
                                          "C:\T1994") + "\SALJI\stavkeRO.txt")

                Using ts As New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter",
                                          "C:\T1994") + "\SALJI\stavkeRO.txt", True)
                    ' The header row names the eight columns. Each item row follows this order and
                    ' ends with a trailing comma.
                    mParam = """PRODNAME"",""VAT"",""PRICESIGN"",""UNITPRICE"",""QTY"",""ROADTAX"",""DISCSIGN"",""DISCOUNT"""
                    ts.Write(mParam + vbCrLf)


                    For i As Integer = 0 To tblR.Rows.Count - 1


                        ' If Porez matches none of the three rates, porezSlovo keeps the letter
                        ' from the previous row, or A for the first row.
                        If tblR.Rows(i)("Porez").ToString = stopo1 Then
                            porezSlovo = "A" 'Stopa1
                        ElseIf tblR.Rows(i)("Porez").ToString = stopo2 Then
                            porezSlovo = "B" 'Stopa2
                        ElseIf tblR.Rows(i)("Porez").ToString = stopo3 Then
                            porezSlovo = "C" 'Stopa3
                        End If
                        mParam = tblR.Rows(i)("Naziv") & "," 'naziv 
                        mParam = mParam + porezSlovo + ","
                        mParam = mParam + "+,"
                        ' The number is turned into text in the current culture and any decimal
                        ' comma is replaced with a dot. For example, 12,50 becomes "12.50" and a
                        ' quantity of 1,5 becomes "1.5".
                        mParam = mParam + Replace(tblR.Rows(i)("MPC"), ",", ".") + ","
                        mParam = mParam + Replace(tblR.Rows(i)("Kolicina"), ",", ".") + ","
                        mParam = mParam + "0.00,"
                        mParam = mParam + "-,"
                        mParam = mParam + Replace(tblR.Rows(i)("Popust"), ",", ".") + ","

                        ts.Write(mParam + vbCrLf)

                    Next
                End Using

                'NACIN_PLACANJAcro.TXT
                'DESCR1,DESCR2,PAYTYPE,AMOUNTSIGN,AMOUNT
                If FileSystem.Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter",
                                          "C:\T1994") + "\SALJI\nacin_placanjaRO.txt") <> "" Then Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter",
                                                      "C:\T1994") + "\SALJI\nacin_placanjaRO.txt")

                Using ts As New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter",
                                              "C:\T1994") + "\SALJI\nacin_placanjaRO.txt", True)
                    mParam = """DESCR1"",""DESCR2"",""PAYTYPE"",""AMOUNTSIGN"",""AMOUNT"""
                    ts.Write(mParam + vbCrLf)


                    mParam = ""
                    ' Payments map by Vrsta: 0 is cash with type P, 1 is card with type N and a
                    ' "Kartica: " prefix, and 3 is bank transfer with type I. Any other Vrsta
                    ' writes no line. All lines are collected in mParam and written in a single
                    ' call.
                    For i As Integer = 0 To tblP.Rows.Count - 1
                        If tblP.Rows(i)("Vrsta").ToString = 0 Then
                            mParam = mParam + "Gotovinsko plaćanje,"
                            mParam = mParam + tblP.Rows(i)("Naziv").ToString + ","
                            mParam = mParam + "P," 'paytype
                            mParam = mParam + "+,"
                            mParam = mParam + Replace(tblP.Rows(i)("Iznos"), ",", ".") + "," + vbCrLf
                        ElseIf tblP.Rows(i)("Vrsta").ToString = 1 Then
                            mParam = mParam + "Plaćanje karticom,"
                            mParam = mParam + "Kartica: " + tblP.Rows(i)("Naziv").ToString + ","
                            mParam = mParam + "N," 'paytype
                            mParam = mParam + "+,"
                            mParam = mParam + Replace(tblP.Rows(i)("Iznos"), ",", ".") + "," + vbCrLf
                        ElseIf tblP.Rows(i)("Vrsta").ToString = 3 Then
                            mParam = mParam + "Virmansko plaćanje,"
                            mParam = mParam + tblP.Rows(i)("Naziv").ToString + ","
                            mParam = mParam + "I," 'paytype
                            mParam = mParam + "+,"
                            mParam = mParam + Replace(tblP.Rows(i)("Iznos"), ",", ".") + "," + vbCrLf
                        End If
                    Next

                    ts.Write(mParam)
                End Using
                ' REC receives the item file and the payment file as two arguments in that order.
                Shell(FPP + " " + "REC " + GetSetting(myEXEname, "Param", "PathFiskalniPrinter",
                                              "C:\T1994") + "\SALJI\stavkeRO.txt " + GetSetting(myEXEname, "Param", "PathFiskalniPrinter",
                                             "C:\T1994") + "\SALJI\nacin_placanjaRO.txt", AppWinStyle.MinimizedFocus, True)
                ' A failed check after printing only shows a message; the function still returns
                ' True.
                If Not ProvjeraFiskalnogOdgovora_5(IDRacuna, False) Then
                    Poruka("GREŠKA PRI AŽURIRANJU FISKALNOG BROJA RAČUNA")
                    Application.DoEvents()
                End If
            End If

            poruka_radim(True, "", "")
            Application.DoEvents()
            Return True
        Catch ex As Exception
            ' Any exception closes the busy indicator, shows the exception text and returns False.
            poruka_radim(True, "", "")
            Application.DoEvents()
            moj_msgbox(ex.Message)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies everything from the fixed C:\T1994\SALJI\PrintErrors folder into SALJI under the
    ''' configured printer path, overwriting existing files. Any exception, such as a missing source
    ''' folder, is ignored.
    ''' </summary>
    Sub PosaljiPonovnoNeIspisaneRacuneFISK_BIH_3()
        Try

            My.Computer.FileSystem.CopyDirectory("C:\T1994\SALJI\PrintErrors", GetSetting(myEXEname, "Param", "PathFiskalniPrinter",
                                          "C:\T1994") + "\SALJI", True)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Initialization is attempted only while statusServera is False, and its result is stored so
    ''' later calls skip it. The result is True only for an ODGOVOR_OK reply. If initialization
    ''' fails, the function ends without a Return statement and yields the Boolean default, False.
    ''' </summary>
    Public Function FiskalniIspisObracun_6(Optional ByVal mObracun As String = "0") As Boolean
        Dim status As New Tring.Fiscal.Driver.KasaOdgovor
        If Not statusServera Then statusServera = pr.Inicijalizacija("localhost", 8085, 0, "0")
        If statusServera Then
            ' The default "0" prints the daily report; any other value prints the interim state
            ' report.
            If mObracun = "0" Then
                status = pr.StampatiDnevniIzvjestaj
            Else
                status = pr.StampatiPresjekStanja
            End If
            Return status.VrstaOdgovora = Tring.Fiscal.Driver.VrsteOdgovora.ODGOVOR_OK
        End If
    End Function
End Module
