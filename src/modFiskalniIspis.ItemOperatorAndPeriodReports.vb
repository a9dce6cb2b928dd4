' Builds small text command files for a fiscal printer and, in most variants, passes them to an
' external program, for item, operator and date-range reports in variants suffixed _0, _2 and _3.
' Each working method checks the IOSA and FiskalnaDatSend settings read through GetSetting, marks
' the start with poruka_radim, deletes any earlier file at
' PathFiskalniPrinter\SALJI\FiskalnaDatSend, and writes two command lines plus a blank line. The
' _0 variants then run the program named in FiskalniPrinterProgram, the _2 variants run a fixed
' executable path, and the _3 variants stop after writing. Missing settings or any exception give
' False.
Imports System.IO
Imports System.Text

Partial Module modFiskalniIspis

    ''' <summary>
    ''' Writes two command lines, 111 and then 106, to the send file and runs the program named by
    ''' the FiskalniPrinterProgram setting on it. Returns True once that program has exited.
    ''' </summary>
    Function FiskalniIspisArtikli_0() As Boolean
        ' Both setting checks run before poruka_radim(False, ...), so these early returns leave
        ' nothing to undo. GetSetting without a default gives an empty string when the key is
        ' absent, which is what the checks test for.
        Try
            'ovo provjerava je li masina registriran, odnosno uneslai VPN broj
            If GetSetting(modPCKasa.myEXEname, "Param", "IOSA") = "" Then
                modPCKasa.Poruka("NEDOSTAJE IOSA BROJ")
                Application.DoEvents()
                Return False
            End If
            ' With an empty file name, the path built below would name only the SALJI folder, so
            ' the method stops before writing anything.
            If GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend") = "" Then
                modPCKasa.Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
                Application.DoEvents()
                Return False
            End If
            ' Called with False before the work and with True on both the success path and the
            ' exception path below, so any new exit path needs the matching True call. DoEvents
            ' lets the window repaint before the blocking steps.
            modPCKasa.poruka_radim(False, "", "")
            Application.DoEvents()
            Dim mIOSA As String = GetSetting(modPCKasa.myEXEname, "Param", "IOSA")
            ' The full path is PathFiskalniPrinter (default C:\T1994), then \SALJI\, then
            ' FiskalnaDatSend. The delete matters because the writer opens the file in append
            ' mode. Without it, the new commands would follow the previous run's commands and the
            ' program would receive both.
            If Dir(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend")) <> "" Then
                Kill(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"))
            End If
            ' Append is True, but after the delete above this starts a new file. No encoding is
            ' given, so StreamWriter's own default is used, unlike the _2 and _3 variants.
            Using objWriter As StreamWriter = New StreamWriter(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"), True)
                Dim reportSrings As String
                reportSrings = "111,1,______,_,__;1;" & vbCrLf
                reportSrings = reportSrings & "106,1,______,_,__;" & vbCrLf

                ' Each command line already ends in vbCrLf, so the extra vbCr & vbLf adds one
                ' empty line. The file reads: the 111 line, CRLF, the 106 line, CRLF, CRLF.
                objWriter.Write(reportSrings & vbCr & vbLf)
                objWriter.Flush()
                ' Flushing and closing before Shell means the external program reads the complete
                ' file content.
                objWriter.Close()
                ' Runs the configured program hidden, with the arguments COM1, 115200 and the file
                ' path. Wait is True and the timeout is -1, so the call blocks until the program
                ' exits. A program that cannot be started throws, which ends in the Catch with
                ' False.
                Shell(GetSetting(modPCKasa.myEXEname, "Param", "FiskalniPrinterProgram") & " COM1 115200 " & GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"), AppWinStyle.Hide, True, -1)
            End Using
            ' Pairs with the poruka_radim(False, ...) call made before the work began.
            modPCKasa.poruka_radim(True, "", "")
            Application.DoEvents()
            Return True
        Catch ex As Exception
            ' Any failure ends here, such as a missing SALJI folder, a locked file or a program
            ' that will not start. It repeats the poruka_radim(True, ...) call of the success
            ' path, so the earlier False call is always matched.
            modPCKasa.poruka_radim(True, "", "")
            Application.DoEvents()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same flow as FiskalniIspisArtikli_0. The difference is that the commands use the
    ''' R and V line format and the file goes to a fixed executable rather than a configured one.
    ''' </summary>
    Function FiskalniIspisArtikli_2() As Boolean
        Try
            'ovo provjerava je li masina registriran, odnosno uneslai VPN broj
            If GetSetting(modPCKasa.myEXEname, "Param", "IOSA") = "" Then
                modPCKasa.Poruka("NEDOSTAJE IOSA BROJ")
                Application.DoEvents()
                Return False
            End If
            If GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend") = "" Then
                modPCKasa.Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
                Application.DoEvents()
                Return False
            End If
            modPCKasa.poruka_radim(False, "", "")
            Application.DoEvents()
            Dim mIOSA As String = GetSetting(modPCKasa.myEXEname, "Param", "IOSA")
            If Dir(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend")) <> "" Then
                Kill(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"))
            End If
            ' Encoding.Default writes with the platform's default encoding, where the _0 variants
            ' use StreamWriter's default, so non-ASCII text would be encoded differently between
            ' the two families.
            Using objWriter As StreamWriter = New StreamWriter(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"), True, Encoding.Default)
                Dim reportSrings As String
                ' The 11 after the semicolon is what separates this R line from the date-range
                ' variants, which use 6 followed by two dates.
                reportSrings = "R,1,______,_,__;11;" & vbCrLf
                ' Chr(91) and Chr(93) are the square brackets, so this line ends in [43] and then
                ' CRLF.
                reportSrings = reportSrings & "V,1,______,_,__;" & Chr(91) & "43" & Chr(93) & vbCrLf

                objWriter.Write(reportSrings & vbCr & vbLf)
                objWriter.Flush()
                objWriter.Close()

                ' The executable path is hard-coded in 8.3 short-name form and ignores
                ' FiskalniPrinterProgram. The arguments 3 and 19200 come before the file path, and
                ' Shell again waits with no time limit.
                Shell("C:\Progra~1\MIKROE~1\PGM\FLink.exe 3 19200 " & GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"), AppWinStyle.Hide, True, -1)
            End Using
            modPCKasa.poruka_radim(True, "", "")
            Application.DoEvents()
            Return True
        Catch ex As Exception
            modPCKasa.poruka_radim(True, "", "")
            Application.DoEvents()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the same file as FiskalniIspisArtikli_2 but launches nothing, so True here means only
    ''' that the file was written and closed.
    ''' </summary>
    Function FiskalniIspisArtikli_3() As Boolean
        Try
            'ovo provjerava je li masina registriran, odnosno uneslai VPN broj
            If GetSetting(modPCKasa.myEXEname, "Param", "IOSA") = "" Then
                modPCKasa.Poruka("NEDOSTAJE IOSA BROJ")
                Application.DoEvents()
                Return False
            End If
            If GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend") = "" Then
                modPCKasa.Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
                Application.DoEvents()
                Return False
            End If
            modPCKasa.poruka_radim(False, "", "")
            Application.DoEvents()
            Dim mIOSA As String = GetSetting(modPCKasa.myEXEname, "Param", "IOSA")
            If Dir(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend")) <> "" Then
                Kill(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"))
            End If
            Using objWriter As StreamWriter = New StreamWriter(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"), True, Encoding.Default)
                Dim reportSrings As String
                reportSrings = "R,1,______,_,__;11;" & vbCrLf
                reportSrings = reportSrings & "V,1,______,_,__;" & Chr(91) & "43" & Chr(93) & vbCrLf

                objWriter.Write(reportSrings & vbCr & vbLf)
                objWriter.Flush()
                objWriter.Close()
            End Using
            modPCKasa.poruka_radim(True, "", "")
            Application.DoEvents()
            Return True
        Catch ex As Exception
            modPCKasa.poruka_radim(True, "", "")
            Application.DoEvents()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same steps as FiskalniIspisArtikli_0, with command 105 in place of 111 on the
    ''' first line. The 106 line and the launch of the configured program are unchanged.
    ''' </summary>
    Function FiskalniIspisObracunOperatera_0() As Boolean
        Try
            'ovo provjerava je li masina registriran, odnosno uneslai VPN broj
            If GetSetting(modPCKasa.myEXEname, "Param", "IOSA") = "" Then
                modPCKasa.Poruka("NEDOSTAJE IOSA BROJ")
                Application.DoEvents()
                Return False
            End If
            If GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend") = "" Then
                modPCKasa.Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
                Application.DoEvents()
                Return False
            End If
            modPCKasa.poruka_radim(False, "", "")
            Application.DoEvents()
            Dim mIOSA As String = GetSetting(modPCKasa.myEXEname, "Param", "IOSA")
            If Dir(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend")) <> "" Then
                Kill(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"))
            End If
            Using objWriter As StreamWriter = New StreamWriter(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"), True)
                Dim reportSrings As String
                ' Unlike the 111 command, 105 carries no value after the last field group, so the
                ' line ends at its semicolon.
                reportSrings = "105,1,______,_,__;" & vbCrLf
                reportSrings = reportSrings & "106,1,______,_,__;" & vbCrLf

                objWriter.Write(reportSrings & vbCr & vbLf)
                objWriter.Flush()
                objWriter.Close()
                Shell(GetSetting(modPCKasa.myEXEname, "Param", "FiskalniPrinterProgram") & " COM1 115200 " & GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"), AppWinStyle.Hide, True, -1)
            End Using
            modPCKasa.poruka_radim(True, "", "")
            Application.DoEvents()
            Return True
        Catch ex As Exception
            modPCKasa.poruka_radim(True, "", "")
            Application.DoEvents()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Does no printer work: it shows the message and returns True, so callers see the request as
    ''' completed. If Poruka throws, the empty Catch falls through to End Function, and the function
    ''' returns False, the default Boolean value.
    ''' </summary>
    Function FiskalniIspisObracunOperatera_2() As Boolean
        Try
            modPCKasa.Poruka("F LINK NEMA TU FUNKCIJU")
            Application.DoEvents()
            Return True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Behaves as FiskalniIspisObracunOperatera_2 does: the message only, with True on success and
    ''' False if showing the message throws.
    ''' </summary>
    Function FiskalniIspisObracunOperatera_3() As Boolean
        Try
            modPCKasa.Poruka("F LINK NEMA TU FUNKCIJU")
            Application.DoEvents()
            Return True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Requests a report between two dates: command 79 with the start and end dates, followed by
    ''' the same 106 line, run through the configured program as in FiskalniIspisArtikli_0. The
    ''' dates are not compared, so they are passed on in the order given.
    ''' </summary>
    Function FiskalniIspisPeriodicniObracunPoDatumu_0(ByVal mOdDatuma As DateTime, ByVal mDoDatuma As DateTime) As Boolean
        Try
            'ovo provjerava je li masina registriran, odnosno uneslai VPN broj
            If GetSetting(modPCKasa.myEXEname, "Param", "IOSA") = "" Then
                modPCKasa.Poruka("NEDOSTAJE IOSA BROJ")
                Application.DoEvents()
                Return False
            End If
            If GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend") = "" Then
                modPCKasa.Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
                Application.DoEvents()
                Return False
            End If
            modPCKasa.poruka_radim(False, "", "")
            Application.DoEvents()
            Dim mIOSA As String = GetSetting(modPCKasa.myEXEname, "Param", "IOSA")
            If Dir(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend")) <> "" Then
                Kill(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"))
            End If
            Using objWriter As StreamWriter = New StreamWriter(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"), True)
                Dim reportSrings As String
                ' The ddMMyy format gives six digits, two each for day, month and year, with
                ' leading zeros, so day 5 becomes 05. The time of day is dropped, and three
                ' semicolons follow the end date.
                reportSrings = "79,1,______,_,__;" & Format(mOdDatuma, "ddMMyy") & ";" & Format(mDoDatuma, "ddMMyy") & ";;;" & vbCrLf
                reportSrings = reportSrings & "106,1,______,_,__;" & vbCrLf

                objWriter.Write(reportSrings & vbCr & vbLf)
                objWriter.Flush()
                objWriter.Close()
                Shell(GetSetting(modPCKasa.myEXEname, "Param", "FiskalniPrinterProgram") & " COM1 115200 " & GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"), AppWinStyle.Hide, True, -1)

            End Using
            modPCKasa.poruka_radim(True, "", "")
            Application.DoEvents()
            Return True
        Catch ex As Exception
            modPCKasa.poruka_radim(True, "", "")
            Application.DoEvents()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Date-range request in the R/V format, run through the fixed executable as in
    ''' FiskalniIspisArtikli_2.
    ''' </summary>
    Function FiskalniIspisPeriodicniObracunPoDatumu_2(ByVal mOdDatuma As DateTime, ByVal mDoDatuma As DateTime) As Boolean
        Try
            'ovo provjerava je li masina registriran, odnosno uneslai VPN broj
            If GetSetting(modPCKasa.myEXEname, "Param", "IOSA") = "" Then
                modPCKasa.Poruka("NEDOSTAJE IOSA BROJ")
                Application.DoEvents()
                Return False
            End If
            If GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend") = "" Then
                modPCKasa.Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
                Application.DoEvents()
                Return False
            End If
            modPCKasa.poruka_radim(False, "", "")
            Application.DoEvents()
            Dim mIOSA As String = GetSetting(modPCKasa.myEXEname, "Param", "IOSA")
            If Dir(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend")) <> "" Then
                Kill(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"))
            End If
            Using objWriter As StreamWriter = New StreamWriter(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"), True, Encoding.Default)
                Dim reportSrings As String
                ' The selector 6 comes before the two ddMMyy dates, and the line ends with one
                ' semicolon, where the _0 variant uses three.
                reportSrings = "R,1,______,_,__;6;" & Format(mOdDatuma, "ddMMyy") & ";" & Format(mDoDatuma, "ddMMyy") & ";" & vbCrLf
                reportSrings = reportSrings & "V,1,______,_,__;" & Chr(91) & "43" & Chr(93) & vbCrLf

                objWriter.Write(reportSrings & vbCr & vbLf)
                objWriter.Flush()
                objWriter.Close()
                ' The same hidden, blocking launch with the arguments 3 and 19200 as in
                ' FiskalniIspisArtikli_2.
                Shell("C:\Progra~1\MIKROE~1\PGM\FLink.exe 3 19200 " & GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"), AppWinStyle.Hide, True, -1)
            End Using
            modPCKasa.poruka_radim(True, "", "")
            Application.DoEvents()
            Return True
        Catch ex As Exception
            modPCKasa.poruka_radim(True, "", "")
            Application.DoEvents()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the same file as FiskalniIspisPeriodicniObracunPoDatumu_2 without launching anything.
    ''' The date order is not checked here either.
    ''' </summary>
    Function FiskalniIspisPeriodicniObracunPoDatumu_3(ByVal mOdDatuma As DateTime, ByVal mDoDatuma As DateTime) As Boolean
        Try
            'ovo provjerava je li masina registriran, odnosno uneslai VPN broj
            If GetSetting(modPCKasa.myEXEname, "Param", "IOSA") = "" Then
                modPCKasa.Poruka("NEDOSTAJE IOSA BROJ")
                Application.DoEvents()
                Return False
            End If
            If GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend") = "" Then
                modPCKasa.Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE")
                Application.DoEvents()
                Return False
            End If
            modPCKasa.poruka_radim(False, "", "")
            Application.DoEvents()
            Dim mIOSA As String = GetSetting(modPCKasa.myEXEname, "Param", "IOSA")
            If Dir(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend")) <> "" Then
                Kill(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"))
            End If
            Using objWriter As StreamWriter = New StreamWriter(GetSetting(modPCKasa.myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(modPCKasa.myEXEname, "Param", "FiskalnaDatSend"), True, Encoding.Default)
                Dim reportSrings As String
                reportSrings = "R,1,______,_,__;6;" & Format(mOdDatuma, "ddMMyy") & ";" & Format(mDoDatuma, "ddMMyy") & ";" & vbCrLf
                reportSrings = reportSrings & "V,1,______,_,__;" & Chr(91) & "43" & Chr(93) & vbCrLf

                objWriter.Write(reportSrings & vbCr & vbLf)
                objWriter.Flush()
                objWriter.Close()
            End Using
            ' Reached only after the file has been written and closed, so True reports a written
            ' file, not a completed program run.
            modPCKasa.poruka_radim(True, "", "")
            Application.DoEvents()
            Return True
        Catch ex As Exception
            modPCKasa.poruka_radim(True, "", "")
            Application.DoEvents()
            Return False
        End Try
    End Function

End Module
