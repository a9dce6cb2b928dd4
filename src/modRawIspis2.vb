' Sends receipt text to a POS printer as raw data, or writes it to a text file instead. POSIspis
' first looks for a marker file in the current directory; if that file exists, the text is
' appended to a file under C:\Temp and nothing is printed. Otherwise, unless NeIspisuj is set, the
' Croatian letters are replaced according to the HRVZnakovljaPrinter setting, and the result goes
' to RawPrinterHelper. Errors are shown in a message box, and the function returns an empty
' string.
Imports System.IO
Imports SmartPOS.modPCKasa

Module modRawIspis2
#Region "POS ispis"
    ''' <summary>
    ''' ZA ISPIS NA POS ISPISIVAČ -- NE ISPISUJE VREDNOSTI U BILJEŽNICU....  14.10.2008.
    ''' </summary>
    Public Function POSIspis(ByVal TekstIspisa As String, Optional ByVal NeIspisuj As Boolean = False, Optional ByVal mNazivPrintera As String = "") As String
        Dim IspisUDatoteku As Boolean
        Dim NovaDatoteka As Boolean

        Try
            ' Dir returns "" when the file is missing, so the marker file's presence alone turns
            ' on file mode.
            IspisUDatoteku = (Dir("IspisFile.tom") <> "")
            If IspisUDatoteku = True Then
                Dim Pisi As StreamWriter
                Try
                    MsgBox("IspisFile.tom")
                    ' A new file gets the text without a trailing line break; an existing file
                    ' gets the text followed by one.
                    NovaDatoteka = (Dir("C:\temp\IspisTXT.txt") = "")
                    ' The True argument opens the file in append mode, so earlier output is kept.
                    Pisi = New StreamWriter("C:\Temp\IspisTXT.txt", True)
                    Try
                        If NovaDatoteka = True Then
                            Pisi.Write(TekstIspisa)
                        Else
                            Pisi.WriteLine(TekstIspisa)
                        End If

                    Finally
                        If Not Pisi Is Nothing Then
                            CType(Pisi, IDisposable).Dispose()
                        End If
                    End Try
                Catch ex As Exception
                    moj_msgbox(My.Resources.Greška5 & vbCrLf & ex.Message, My.Resources.Konekcija, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End Try
                ' File mode returns "" even when writing failed, and the printer is never reached.
                Return ""
            End If

            If NeIspisuj = True Then
                ' This returns before any letter replacement, so the caller gets the text exactly
                ' as passed in.
                Return TekstIspisa
            End If

            ' Setting "0" maps each letter to an ASCII punctuation mark, and "1" maps each to a
            ' single Chr code; any other value leaves the text unchanged.
            If GetSetting(myEXEname, "Param", "HRVZnakovljaPrinter", "0") = "0" Then
                TekstIspisa = Replace(TekstIspisa, "ć", "}")
                TekstIspisa = Replace(TekstIspisa, "Č", "^")
                TekstIspisa = Replace(TekstIspisa, "Ć", "]")
                TekstIspisa = Replace(TekstIspisa, "Š", "[")
                TekstIspisa = Replace(TekstIspisa, "Ž", "@")
                TekstIspisa = Replace(TekstIspisa, "Đ", "\")
                TekstIspisa = Replace(TekstIspisa, "č", "~")
                TekstIspisa = Replace(TekstIspisa, "š", "{")
                TekstIspisa = Replace(TekstIspisa, "ž", "`")
                TekstIspisa = Replace(TekstIspisa, "đ", "|")
            ElseIf GetSetting(myEXEname, "Param", "HRVZnakovljaPrinter", "0") = "1" Then
                TekstIspisa = Replace(TekstIspisa, "ć", Chr(134))
                TekstIspisa = Replace(TekstIspisa, "Č", Chr(172))
                TekstIspisa = Replace(TekstIspisa, "Ć", Chr(143))
                TekstIspisa = Replace(TekstIspisa, "Š", Chr(151))
                TekstIspisa = Replace(TekstIspisa, "Ž", Chr(166))
                TekstIspisa = Replace(TekstIspisa, "Đ", Chr(209))
                TekstIspisa = Replace(TekstIspisa, "č", Chr(159))
                TekstIspisa = Replace(TekstIspisa, "š", Chr(231))
                TekstIspisa = Replace(TekstIspisa, "ž", Chr(167))
                TekstIspisa = Replace(TekstIspisa, "đ", Chr(212))
            End If

            Dim prn As String

            ' A printer name passed in overrides the stored POSPrinter setting.
            If mNazivPrintera = "" Then
                prn = GetSetting(myEXEname, "Param", "POSPrinter", "")
            Else
                prn = mNazivPrintera
            End If

            RawPrinterHelper.SendStringToPrinter(prn, TekstIspisa)

            Return ""
        Catch ex As Exception
            ' Failures here also return "", the same as a successful print, so callers cannot tell
            ' the two apart.
            moj_msgbox(My.Resources.GREŠKA_POSIspis & vbCrLf & vbCrLf & ex.Message, My.Resources.POSIspis, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return ""
        End Try
    End Function
#End Region

End Module
