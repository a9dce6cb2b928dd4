' Builds fiscal-printer requests for closing reports, date-range reports, cash deposits and an O
' command, and hands them on as command files or, in one case, through a driver call. Most
' functions read settings from the registry section "Param" under myEXEname and call
' poruka_radim(False) before the work. They then write a file into the SALJI subfolder of
' PathFiskalniPrinter and call poruka_radim(True) afterwards, on both the success path and the
' exception path. The _0, _7, _2 and Polog_7 variants delete and rewrite their file, then run an
' external program on it and wait for it to exit. The _3 and _4 variants only leave the file in
' SALJI. FiskalniPolog_6 instead uses the driver object pr and the shared flag statusServera.
Imports System.IO
Imports Tring.Fiscal.Driver

Partial Module modFiskalniIspis


   ''' <summary>
   ''' Writes a two-line command file, a 69 line carrying mObracun and the A field followed by a 106
   ''' line, and runs the configured printer program on it. Returns False when IOSA or the send file
   ''' name is missing, or when anything inside the Try throws. True only means the program was
   ''' started and has exited; its return value from Shell is not examined.
   ''' </summary>
   Public Function FiskalniIspisObracun_0(Optional ByVal mObracun As String = "0") As Boolean
      ' Both settings are checked before any file work, so an empty value returns early with a
      ' message and leaves the SALJI folder untouched.
      Try
         'STAMPANJE ODABRANOG IZVJESTAJA MIKROELEKTRONIKA
         If GetSetting(myEXEname, "Param", "IOSA", "") = "" Then
            Poruka("NEDOSTAJE IOSA BROJ")
            ' DoEvents processes pending window messages so the message can be painted before the
            ' function returns.
            System.Windows.Forms.Application.DoEvents()
            Return False
         End If

         If GetSetting(myEXEname, "Param", "FiskalnaDatSend", "") = "" Then
            Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
            System.Windows.Forms.Application.DoEvents()
            Return False
         End If
         poruka_radim(False)
         System.Windows.Forms.Application.DoEvents()
         Dim mIOSA As String = GetSetting(myEXEname, "Param", "IOSA", "")

         ' The file is deleted and then opened for appending, so the new commands are its only
         ' content; without the Kill, commands left from a previous call would be sent again.
         If Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), FileAttribute.Normal) <> "" Then
            Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""))
         End If

         ' The path is PathFiskalniPrinter, then \SALJI\, then the send file name; with the
         ' default C:\T1994 and a name such as cmd.inp, the result is C:\T1994\SALJI\cmd.inp.
         Using sw As StreamWriter = New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), True)
            Dim msFiskalizacijaStavka As String
            ' With the default mObracun "0", the first line reads 69,1,______,_,__;0;A; and each
            ' line ends in vbNewLine.
            msFiskalizacijaStavka = "69,1,______,_,__;" & mObracun & ";A;" + vbNewLine
            msFiskalizacijaStavka = msFiskalizacijaStavka & "106,1,______,_,__;" & vbNewLine
            ' One more vbNewLine is written after the last command, so the file ends with an empty
            ' line.
            sw.Write(msFiskalizacijaStavka + vbNewLine)
            sw.Flush()
            ' Closing here, still inside Using, puts the whole file on disk before the external
            ' program opens it; the Using's later dispose of an already closed writer does no
            ' further work.
            sw.Close()
            ' Wait is True, so the call blocks until the hidden program exits. Its arguments are
            ' the fixed text COM1 115200 followed by the full file path.
            Shell(GetSetting(myEXEname, "Param", "FiskalniPrinterProgram", "") & " COM1 115200 " & GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), vbHide, True)
         End Using

         poruka_radim(True)
         System.Windows.Forms.Application.DoEvents()

         Return True
      Catch ex As Exception
         ' Any exception lands here, including IO errors from Kill, the writer or Shell;
         ' poruka_radim(True) is still called and False is returned without a message.
         poruka_radim(True)
         System.Windows.Forms.Application.DoEvents()
         Return False
      End Try
   End Function
   ''' <summary>
   ''' Same flow as FiskalniIspisObracun_0. The only difference is the 69 line, which ends right
   ''' after mObracun with no A field; the default gives 69,1,______,_,__;0;
   ''' </summary>
   Public Function FiskalniIspisObracun_7(Optional ByVal mObracun As String = "0") As Boolean
      Try
         'STAMPANJE ODABRANOG IZVJESTAJA MIKROELEKTRONIKA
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
         poruka_radim(False)
         System.Windows.Forms.Application.DoEvents()
         Dim mIOSA As String = GetSetting(myEXEname, "Param", "IOSA", "")

         If Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), FileAttribute.Normal) <> "" Then
            Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""))
         End If

         Using sw As StreamWriter = New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), True)
            Dim msFiskalizacijaStavka As String
            msFiskalizacijaStavka = "69,1,______,_,__;" & mObracun & ";" + vbNewLine
            msFiskalizacijaStavka = msFiskalizacijaStavka & "106,1,______,_,__;" & vbNewLine
            sw.Write(msFiskalizacijaStavka + vbNewLine)
            sw.Flush()
            sw.Close()
            Shell(GetSetting(myEXEname, "Param", "FiskalniPrinterProgram", "") & " COM1 115200 " & GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), vbHide, True)
         End Using

         poruka_radim(True)
         System.Windows.Forms.Application.DoEvents()

         Return True
      Catch ex As Exception
         poruka_radim(True)
         System.Windows.Forms.Application.DoEvents()
         Return False
      End Try
   End Function

   ''' <summary>
   ''' Same checks and delete-then-write pattern, but with X/Z and V lines in place of 69/106. The
   ''' file is written with Encoding.Default, whereas _0 and _7 use the writer's default UTF-8. It
   ''' is passed to a fixed program path with the arguments 3 and 19200 instead of the
   ''' FiskalniPrinterProgram setting.
   ''' </summary>
   Public Function FiskalniIspisObracun_2(Optional ByVal mObracun As String = "0") As Boolean
      Try
         'STAMPANJE ODABRANOG IZVJESTAJA MIKROELEKTRONIKA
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
         poruka_radim(False)
         System.Windows.Forms.Application.DoEvents()
         Dim mIOSA As String = GetSetting(myEXEname, "Param", "IOSA", "")

         If Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), FileAttribute.Normal) <> "" Then
            Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""))
         End If

         Using sw As StreamWriter = New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), True, System.Text.Encoding.Default)
            Dim msFiskalizacijaStavka As String
            ' mObracun "2" selects the X line; any other value, including the default "0", selects
            ' the Z line. IIf returns Object, and the assignment converts it back to String.
            msFiskalizacijaStavka = IIf(mObracun = "2", "X,1,______,_,__;" & vbNewLine, "Z,1,______,_,__;" & vbNewLine)
            ' The V line is fixed and is appended after whichever X or Z line was chosen.
            msFiskalizacijaStavka = msFiskalizacijaStavka & "V,1,______,_,__;[43]" & vbNewLine
            sw.Write(msFiskalizacijaStavka + vbNewLine)
            sw.Flush()
            sw.Close()
            Shell("C:\Progra~1\MIKROE~1\PGM\FLink.exe 3 19200 " & GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), vbHide, True)
         End Using

         poruka_radim(True)
         System.Windows.Forms.Application.DoEvents()

         Return True
      Catch ex As Exception
         poruka_radim(True)
         System.Windows.Forms.Application.DoEvents()
         Return False
      End Try
   End Function

   ''' <summary>
   ''' Writes the same X/Z and V lines as FiskalniIspisObracun_2. Because the name Z.inp is fixed,
   ''' the FiskalnaDatSend check only gates the call and that setting does not shape the path.
   ''' </summary>
   Public Function FiskalniIspisObracun_3(Optional ByVal mObracun As String = "0") As Boolean
      Try
         'STAMPANJE ODABRANOG IZVJESTAJA MIKROELEKTRONIKA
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
         poruka_radim(False)
         System.Windows.Forms.Application.DoEvents()
         Dim mIOSA As String = GetSetting(myEXEname, "Param", "IOSA", "")

         ' Z.inp in the SALJI folder of the path setting is used instead of the file name setting. No
         ' program is started; the file is only written.
         If Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\Z.inp", FileAttribute.Normal) <> "" Then
            Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\Z.inp")
         End If

         Using sw As StreamWriter = New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\Z.inp", True, System.Text.Encoding.Default)
            Dim msFiskalizacijaStavka As String
            msFiskalizacijaStavka = IIf(mObracun = "2", "X,1,______,_,__;" & vbNewLine, "Z,1,______,_,__;" & vbNewLine)
            msFiskalizacijaStavka = msFiskalizacijaStavka & "V,1,______,_,__;[43]" & vbNewLine
            sw.Write(msFiskalizacijaStavka + vbNewLine)
            sw.Flush()
            sw.Close()
         End Using

         poruka_radim(True)
         System.Windows.Forms.Application.DoEvents()

         Return True
      Catch ex As Exception
         poruka_radim(True)
         System.Windows.Forms.Application.DoEvents()
         Return False
      End Try
   End Function


   ''' <summary>
   ''' Tremol variant: the request is an object that writes itself through SaveToFile, so there is
   ''' no hand-built command text. Only FiskalnaDatSend is required; IOSA is not checked here.
   ''' </summary>
   Public Function FiskalniIspisObracun_4(Optional ByVal mObracun As String = "0") As Boolean
      Try


         Dim strRez = ""


         If GetSetting(myEXEname, "Param", "FiskalnaDatSend", "") = "" Then
            Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
            System.Windows.Forms.Application.DoEvents()
            Return False
         End If
         Dim mFiskalnaDatSend = GetSetting(myEXEname, "Param", "FiskalnaDatSend", "")
         poruka_radim(False)
         System.Windows.Forms.Application.DoEvents()

         Dim myInput As New DailyX.TremolFpServer
         'TREMOL DAILY ___________
         myInput.Command = "Report"
         ' mObracun "2" gives DailyX and any other value gives DailyZ. The same test picks the X
         ' or Z prefix of the file name below, so the name and the content agree.
         myInput.Type = IIf(mObracun = "2", "DailyX", "DailyZ")

         strRez = myInput.Serialize

         ' The name is X_ or Z_, then a dd-MM-yy HH-mm-ss stamp, then _ and the send file name,
         ' saved as UTF-8. Because each call gets a new name, no earlier file is deleted first.
         myInput.SaveToFile(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & IIf(mObracun = "2", "X", "Z") & "_" & Format(Date.Now, "dd-MM-yy HH-mm-ss") & "_" & mFiskalnaDatSend, System.Text.Encoding.UTF8)


         poruka_radim(True)
         System.Windows.Forms.Application.DoEvents()
         Return True

      Catch ex As Exception
         poruka_radim(True)
         System.Windows.Forms.Application.DoEvents()
         Return False
      End Try
   End Function

   ''' <summary>
   ''' Date-range report request. Start and End are written as yyyy-MM-dd, and the file goes to the
   ''' SALJI folder of the path setting.
   ''' </summary>
   Public Function FiskalniIspisPeriodicniObracunPoDatumu_4(ByVal mOdDatuma As Date, ByVal mDoDatuma As Date) As Boolean
      Try

         Dim strRez = ""


         If GetSetting(myEXEname, "Param", "FiskalnaDatSend", "") = "" Then
            Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
            System.Windows.Forms.Application.DoEvents()
            Return False
         End If
         Dim mFiskalnaDatSend = GetSetting(myEXEname, "Param", "FiskalnaDatSend", "")
         poruka_radim(False)
         System.Windows.Forms.Application.DoEvents()

         ' Uses the same check and save pattern as FiskalniIspisObracun_4, with a Date-type
         ' request built from the two parameters.
         Dim myInput As New Periodicni.TremolFpServer
         myInput.Command = "Report"
         myInput.Type = "Date"
         ' The fixed yyyy-MM-dd pattern keeps year, month and day in the same order whatever the
         ' current culture's date order is.
         myInput.Start = Format(mOdDatuma, "yyyy-MM-dd")
         myInput.End = Format(mDoDatuma, "yyyy-MM-dd")

         strRez = myInput.Serialize

         ' The name is Period_od_<start>_do_<end>, followed directly by the creation stamp with no
         ' separator, then _ and the send file name.
         myInput.SaveToFile(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\Period_od_" & Format(mOdDatuma, "yyyy-MM-dd") & "_do_" & Format(mDoDatuma, "yyyy-MM-dd") & Format(Date.Now, "dd-MM-yy HH-mm-ss") & "_" & mFiskalnaDatSend, System.Text.Encoding.UTF8)


         poruka_radim(True)
         System.Windows.Forms.Application.DoEvents()
         Return True

      Catch ex As Exception
         poruka_radim(True)
         System.Windows.Forms.Application.DoEvents()
         Return False
      End Try
   End Function

   ''' <summary>
   ''' Cash deposit as a Tremol CashIn request, saved under the path setting's SALJI with a POLOG_ prefix.
   ''' </summary>
   Public Function FiskalniPolog_4(ByVal IznosPologa As Decimal) As Boolean
      Try


         Dim strRez = ""


         If GetSetting(myEXEname, "Param", "FiskalnaDatSend", "") = "" Then
            Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
            System.Windows.Forms.Application.DoEvents()
            Return False
         End If
         Dim mFiskalnaDatSend = GetSetting(myEXEname, "Param", "FiskalnaDatSend", "")
         poruka_radim(False)
         System.Windows.Forms.Application.DoEvents()


         Dim myInput As New Polog.TremolFpServer
         myInput.Command = "CashIn"
         ' Amount gets text formatted with the current culture's separators: 1234.5 becomes
         ' "1,234.50" under an English culture and "1.234,50" under a culture with a decimal
         ' comma.
         myInput.Cash.Amount = Format(IznosPologa, "#,##0.00")

         strRez = myInput.Serialize

         myInput.SaveToFile(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\POLOG_" & Format(Date.Now, "dd-MM-yy HH-mm-ss") & "_" & mFiskalnaDatSend, System.Text.Encoding.UTF8)


         poruka_radim(True)
         System.Windows.Forms.Application.DoEvents()
         Return True

      Catch ex As Exception
         poruka_radim(True)
         System.Windows.Forms.Application.DoEvents()
         Return False
      End Try
   End Function

   ''' <summary>
   ''' Cash deposit through the Tring driver rather than a file. pr and statusServera are module
   ''' state shared across calls. Inicijalizacija to localhost port 8085 runs only while
   ''' statusServera is False, and a True result is kept, so later calls skip it.
   ''' </summary>
   Public Function FiskalniPolog_6(ByVal IznosPologa As Decimal) As Boolean
      LogOut("Ispis TRING POLOG - start")

      Dim OdgovorFiskal As KasaOdgovor = New Tring.Fiscal.Driver.KasaOdgovor
      Dim i As Integer
      If Not statusServera Then statusServera = pr.Inicijalizacija("localhost", 8085, 0, "0")
      LogOut("Ispis TRING POLOG - Status: " & statusServera.ToString)
      ' The decimal passes through a formatted string before becoming a Double: 1234.5 becomes
      ' "1,234.50", which converts back to 1234.5 under the same culture.
      Dim Iznos As Double = Format(IznosPologa, "#,##0.00")
      If statusServera Then
         OdgovorFiskal = pr.UnosNovca(VrstePlacanja.PLACANJE_GOTOVINA, Iznos)

         ' On a GRESKA response the Odgovori entries are logged; otherwise the OdgovorCom entries
         ' are. Both loops take their count from BrojOdgovora.
         If OdgovorFiskal.VrstaOdgovora = VrsteOdgovora.GRESKA Then
            For i = 0 To OdgovorFiskal.BrojOdgovora - 1
               LogOut("Ispis TRING  / Err: " & String.Format("{0}:{1}", OdgovorFiskal.Odgovori(i).Naziv, OdgovorFiskal.Odgovori(i).Vrijednost.ToString))
            Next
         Else
            For i = 0 To OdgovorFiskal.BrojOdgovora - 1
               LogOut("Ispis TRING - OdgOK: " & OdgovorFiskal.OdgovorCom(i).Naziv & " : " & OdgovorFiskal.OdgovorCom(i).Vrijednost)
            Next
         End If

      End If
      ' False when the driver is not initialized, in which case no deposit was sent, or when the
      ' response type is GRESKA. AndAlso skips reading the unused default response in the first
      ' case.
      Return statusServera AndAlso OdgovorFiskal.VrstaOdgovora <> VrsteOdgovora.GRESKA
   End Function
   ''' <summary>
   ''' Deposit as a command file for the same program and arguments as _0 and _7. There are no
   ''' setting checks, no poruka_radim calls and no Try, so an IO or Shell exception reaches the
   ''' caller instead of becoming False. When the function does return, the result is True.
   ''' </summary>
   Public Function FiskalniPolog_7(ByVal IznosPologa As Decimal) As Boolean
      If Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), FileAttribute.Normal) <> "" Then
         Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""))
      End If

      Using sw As StreamWriter = New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), True)
         Dim msFiskalizacijaStavka As String
         ' No group separator here, and the sign is written explicitly. 1234.5 becomes "+1234.50";
         ' a decimal comma is turned into a dot.
         msFiskalizacijaStavka = "70,1,______,_,__;+" & Replace(Format(IznosPologa, "###0.00"), ",", ".") & ";" & vbNewLine
         ' Unlike the report functions, no extra trailing newline is written; the file holds
         ' exactly one line.
         sw.Write(msFiskalizacijaStavka)
         sw.Flush()
         sw.Close()
         Shell(GetSetting(myEXEname, "Param", "FiskalniPrinterProgram", "") & " COM1 115200 " & GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), vbHide, True)
      End Using
      Return True
   End Function


   ''' <summary>
   ''' Writes one O line with the argument ALL to the fixed file Brisi.inp. It follows the
   ''' write-only pattern of FiskalniIspisObracun_3: delete, write with Encoding.Default, run no
   ''' program. Like that function, it still requires both IOSA and FiskalnaDatSend to be set.
   ''' </summary>
   Public Function BrisiArtikleNakonObracuna_3() As Boolean
      Try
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
         poruka_radim(False)
         System.Windows.Forms.Application.DoEvents()
         Dim mIOSA As String = GetSetting(myEXEname, "Param", "IOSA", "")

         If Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\Brisi.inp", FileAttribute.Normal) <> "" Then
            Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\Brisi.inp")
         End If

         Using sw As StreamWriter = New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\Brisi.inp", True, System.Text.Encoding.Default)
            Dim msFiskalizacijaStavka As String
            msFiskalizacijaStavka = "O,1,______,_,__;ALL" & vbNewLine
            ' As in the report functions, a second vbNewLine leaves an empty line after the
            ' command.
            sw.Write(msFiskalizacijaStavka + vbNewLine)
            sw.Flush()
            sw.Close()
         End Using

         poruka_radim(True)
         System.Windows.Forms.Application.DoEvents()

         Return True
      Catch ex As Exception
         poruka_radim(True)
         System.Windows.Forms.Application.DoEvents()
         Return False
      End Try
   End Function


End Module
