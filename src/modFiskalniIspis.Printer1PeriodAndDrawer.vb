' Builds small text command files for a fiscal printer. Each public function checks that the IOSA
' and FiskalnaDatSend settings are present and deletes any earlier file of that name in the SALJI
' subfolder of PathFiskalniPrinter, whose default is C:\T1994. It then writes one or two
' semicolon-delimited command lines and returns True on success, or False on a missing setting or
' any exception. The periodic report writes a Z line with a date range followed by an O line, the
' drawer function writes only the O line, and the error-close function writes only a T line. Each
' call replaces the previous file rather than adding to it.
Imports System.IO

Partial Module modFiskalniIspis
    Public Function FiskalniIspisPeriodicniObracunPoDatumu_1(ByVal mOdDatuma As Date, ByVal mDoDatuma As Date) As Boolean
        Try

            ' Both settings must be non-empty before anything is written; when one is missing the
            ' user gets a message, DoEvents lets it show, and the function returns False without
            ' touching the file.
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
            poruka_radim(False)
            ' The existing send file is removed first so that the StreamWriter, opened in append
            ' mode, starts from an empty file and ends up holding only this command.
            Application.DoEvents()

            '-------- oboji kasa -------
            Dim mPosName As String = GetSetting(myEXEname, "Param", "IOSA", "")
            '----------------------------
            If Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", "")) <> "" Then _
                Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""))
            '----------------------------
            Using mWrite As New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), True, System.Text.Encoding.Default)
                '-------- zapocni fiskalni ispis --
                Dim myString As String = ""
                '----------------------------
                '-------- obracun -----------
                myString = "Z," & "1" & "," & "______" & "," & "_" & "," & "__" & ";" & "5" & ";"
                ' Each date pattern keeps ddMMyy and copies the digits that follow literally, so
                ' every bound becomes a 12-character value: the start ends in 000000 and the end
                ' in 235959, covering both days whole. The line therefore reads
                ' Z,1,______,_,__;5;start;end; and ends with a line break.
                myString = myString & Format(mOdDatuma, "ddMMyy" & "000000") & ";" & Format(mDoDatuma, "ddMMyy" & "235959") & ";" & vbCrLf 'end of string
                '----------------------------

                '------ uplati iznos ---------
                myString = myString & "O,1,______,_,__;" & vbCrLf   'end of string
                '----------------------------

                '------ Zatvori racun --------
                mWrite.Write(myString & vbCrLf) 'End of string
                ' Flushing before Close makes sure every buffered line reaches the file before the
                ' Using block ends and the function reports success.
                mWrite.Flush()
                mWrite.Close()
            End Using
            '----------------------------


            poruka_radim(True)
            Application.DoEvents()
            ' True means only that the file was written; nothing here waits for the printer.
            Return True
        Catch ex As Exception
            ' Any exception, such as a failed Kill or an unwritable path, lands here;
            ' poruka_radim(True) is repeated so the state set by poruka_radim(False) is undone on
            ' failure as well.
            poruka_radim(True)
            Application.DoEvents()
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Uses the same setting checks and file replacement as the periodic report, but the file holds
    ''' only the O command line plus a trailing blank line, and poruka_radim is not called.
    ''' </summary>
    Public Function FiskalniIspisLadica_1() As Boolean
        Try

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

            '-------- oboji kasa -------
            Dim mPosName As String = GetSetting(myEXEname, "Param", "IOSA", "")
            '----------------------------
            If Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", "")) <> "" Then _
                Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""))
            '----------------------------


            Using mWrite As New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), True, System.Text.Encoding.Default)
                '-------- zapocni fiskalni ispis --
                Dim myString As String = ""
                '----------------------------
                '------ uplati iznos ---------
                myString = myString & "O,1,______,_,__;" & vbCrLf   'end of string
                '----------------------------

                '------ Zatvori racun --------
                mWrite.Write(myString & vbCrLf) 'End of string
                mWrite.Flush()
                mWrite.Close()
            End Using
            '----------------------------


        Catch ex As Exception
            ' A failure while deleting or writing the file returns False without any message to
            ' the user.
            Return False
        End Try
        ' Reached only when the Try block finished, so True means the command file was written.
        Return True

    End Function
    ''' <summary>
    ''' Writes a file holding just the T command line and a trailing blank line, with the same
    ''' setting checks, file replacement and return rules as FiskalniIspisLadica_1.
    ''' </summary>
    Public Function FiskalniIspisZatvoriRacunGreska_1() As Boolean
        Try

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

            '-------- oboji kasa -------
            Dim mPosName As String = GetSetting(myEXEname, "Param", "IOSA", "")
            '----------------------------
            If Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", "")) <> "" Then _
                Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""))
            '----------------------------


            Using mWrite As New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), True, System.Text.Encoding.Default)
                '-------- zapocni fiskalni ispis --
                Dim myString As String = ""
                '----------------------------
                '------ uplati iznos ---------
                myString = myString & "T,1,______,_,__;" & vbCrLf   'end of string
                '----------------------------

                '------ Zatvori racun --------
                mWrite.Write(myString & vbCrLf) 'End of string
                mWrite.Flush()
                mWrite.Close()
            End Using
            '----------------------------


        Catch ex As Exception
            Return False
        End Try
        Return True

    End Function
    ''' <summary>
    ''' Returns the text with each Croatian diacritic letter replaced by one substitute character:
    ''' the lowercase letters and Đ map to ASCII punctuation, while Č, Ć, Š and Ž map to the single
    ''' characters with codes &amp;H80 to &amp;H83; all other characters pass through unchanged. No
    ''' substitute is itself a letter being replaced, so the order of the Replace calls does not
    ''' change the result; for example "Žuč" becomes Chr(&amp;H83) &amp; "u]".
    ''' </summary>
    Private Function PretvoriHRSlova(ByVal mTekst As String) As String

        mTekst = Replace(mTekst, "ć", "[")
        mTekst = Replace(mTekst, "Č", Chr(&H81))
        mTekst = Replace(mTekst, "Ć", Chr(&H80))
        mTekst = Replace(mTekst, "Š", Chr(&H82))
        mTekst = Replace(mTekst, "Ž", Chr(&H83))
        mTekst = Replace(mTekst, "Đ", "~")

        mTekst = Replace(mTekst, "č", "]")
        mTekst = Replace(mTekst, "š", "}")
        mTekst = Replace(mTekst, "ž", "{")
        mTekst = Replace(mTekst, "đ", "\")

        Return mTekst
    End Function
End Module
