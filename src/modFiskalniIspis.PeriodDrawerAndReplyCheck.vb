' Drives a fiscal printer: periodic reports, opening the cash drawer, closing a receipt after an
' error, and reading the printer's reply. Most routines check registry settings first. They then
' delete the previous command file in the SALJI subfolder under the configured printer path, write
' one command line, and run an external program with Shell, waiting for it to exit. One
' periodic-report variant calls the driver object pr instead. It tries to initialise pr only while
' statusServera is false and keeps the result there. The reply check reads odgovor.eln, writes the
' receipt number into RacuniG inside the caller's transaction, and copies the reply into an
' archive file.
Imports SmartPOS.modIspisRacuna
Imports SmartPOS.modPCKasa
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports SmartPOS.DLL_Kartice
Imports System.IO.File
Imports SmartPOS.FISKALIZACIJAOdgovor
Imports Tring.Fiscal.Driver

Partial Module modFiskalniIspis

#Region "sekcija periodicnog obracuna"

    ''' <summary>
    ''' Returns True only when the driver answers ODGOVOR_OK. If initialisation fails, or an
    ''' exception is caught and shown, the function ends without a Return and so yields the Boolean
    ''' default, False.
    ''' </summary>
    Function FiskalniIspisPeriodicniObracunPoDatumu_6(mOdDatuma As Date, mDoDatuma As Date) As Boolean
        Dim odgovor As New KasaOdgovor

        Try

            If Not statusServera Then
                statusServera = pr.Inicijalizacija("localhost", 8085, 0, "0")
            End If
            If statusServera Then
                ' Rebuilding the dates keeps only year, month and day, so a value holding 17:45
                ' becomes midnight of the same day before it reaches the driver.
                Dim odDatum As New Date(mOdDatuma.Year, mOdDatuma.Month, mOdDatuma.Day)
                Dim doDatum As New Date(mDoDatuma.Year, mDoDatuma.Month, mDoDatuma.Day)
                odgovor = pr.StampatiPeriodicniIzvjestaj(odDatum, doDatum)
                Return odgovor.VrstaOdgovora = VrsteOdgovora.ODGOVOR_OK
            End If
        Catch ex As Exception
            moj_msgbox(ex.Message, "Greška", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function

    ''' <summary>
    ''' A missing IOSA or FiskalnaDatSend setting shows a message and exits with the default False.
    ''' The dates are not written into the command file; they travel only on the program's command
    ''' line.
    ''' </summary>
    Function FiskalniIspisPeriodicniObracunPoDatumu_5(mOdDatuma As Date, mDoDatuma As Date) As Boolean
        Try
            If Interaction.GetSetting(myEXEname, "Param", "IOSA", "") = "" Then
                Poruka("NEDOSTAJE FISKALNA OZNAKA PRINTERA") : Application.DoEvents() : Exit Function
            End If
            If Interaction.GetSetting(myEXEname, "Param", "FiskalnaDatSend", "") = "" Then
                Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE") : Application.DoEvents() : Exit Function
            End If
            poruka_radim(False, "", "") : Application.DoEvents()

            ' The writer below opens in append mode. Deleting any old file first ensures the
            ' external program reads only this command and not earlier ones.
            If Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), vbNormal) <> "" Then
                Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""))
            End If
            Using SendFile As New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), True) '"C:\T1994\SALJI\pos_ext.eln"

                ' Pcmd already ends in vbCrLf and Write adds another, so the file ends with an
                ' empty line.
                Dim Pcmd As String = "114" & ";" & "1,4,2500" & vbCrLf '114;DaY;PERIOD
                SendFile.Write(Pcmd & vbCrLf)

                ' The writer is flushed and closed before the external program starts, so that
                ' program sees the complete file.
                SendFile.Flush()
                SendFile.Close()
                ' The program path comes from FiskalniPrinterProgram. It is started hidden with
                ' FUN MEM and both dates formatted as dd/MM/yyyy under the invariant culture. That
                ' keeps slashes as separators whatever the regional settings are. Shell's wait
                ' flag blocks until the program exits.
                Dim PathProgramaPDP As String = GetSetting(myEXEname, "Param", "FiskalniPrinterProgram", "")
                'komanda na cekanju -------------------------------------
                Shell(PathProgramaPDP & " FUN MEM " & mOdDatuma.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & " " & mDoDatuma.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture), vbHide, True)
            End Using
            ' True only means the file was written and the program ran. No printer reply is
            ' checked here.
            poruka_radim(True, "", "") : Application.DoEvents()
            Return True

        Catch ex As Exception
            ' Any exception, such as a missing SALJI folder or a program that cannot start, clears
            ' the busy indicator and returns False without a message.
            poruka_radim(True, "", "") : Application.DoEvents()
            Return False
        End Try
    End Function
#End Region

#Region "sekcija ispisa fiskalnog izvjestaja POS-a"
    ''' <summary>
    ''' Follows the same file-and-Shell flow as the periodic report, but shows no busy indicator.
    ''' The program gets fixed arguments COM1 and 115200 plus the full path of the command file.
    ''' </summary>
    Function FiskalniIspisLadica_0() As Boolean 'Funkcija za samo otvaranje ladice
        Try
            If Interaction.GetSetting(myEXEname, "Param", "IOSA", "") = "" Then
                Poruka("NEDOSTAJE IOSA BROJ") : Application.DoEvents() : Exit Function
            End If
            If Interaction.GetSetting(myEXEname, "Param", "FiskalnaDatSend", "") = "" Then
                Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE") : Application.DoEvents() : Exit Function
            End If
            Dim getiosa As String = GetSetting(myEXEname, "Param", "IOSA", "")

            If Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), vbNormal) <> "" Then
                Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""))
            End If
            Using SendFile As New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), True) 'C:\T1994\SALJI\pos_ext.eln

                ' Here fields are comma separated and the line ends with a semicolon, unlike the
                ' periodic report command.
                Dim Pcmd As String = "106" & "," & "1,______,_,__" & ";" & vbCrLf '106;LADICA
                SendFile.Write(Pcmd & vbCrLf)

                SendFile.Flush()
                SendFile.Close()
                'komanda na cekanju -------------------------------------

                Shell(GetSetting(myEXEname, "Param", "FiskalniPrinterProgram", "") & " COM1" & " 115200 " & GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), vbHide, True)
            End Using
            Return True
        Catch ex As Exception
            ' Failures are reported only through the False result.
            Return False
        End Try
    End Function


    Function FiskalniIspisLadica_2() As Boolean 'Funkcija za samo otvaranje ladice
        Dim rez As Boolean

        Return rez

    End Function

    Function FiskalniIspisLadica_3() As Boolean 'Funkcija za samo otvaranje ladice
        Dim rez As Boolean

        Return rez

    End Function

    ''' <summary>
    ''' Same flow and arguments as the drawer command, but wrapped in the busy indicator, which is
    ''' cleared on both success and failure.
    ''' </summary>
    Function FiskalniIspisZatvoriRacunGreska_0() As Boolean 'Funkcija za zatvaranje racuna kod postojanja greske
        Try
            If Interaction.GetSetting(myEXEname, "Param", "IOSA", "") = "" Then
                Poruka("NEDOSTAJE IOSA BROJ") : Application.DoEvents() : Exit Function
            End If
            If Interaction.GetSetting(myEXEname, "Param", "FiskalnaDatSend", "") = "" Then
                Poruka("NEDOSTAJE NAZIV DATOTEKE ZA SLANJE") : Application.DoEvents() : Exit Function
            End If
            poruka_radim(False, "", "") : Application.DoEvents()
            Dim getiosa As String = GetSetting(myEXEname, "Param", "IOSA", "")

            If Dir(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), vbNormal) <> "" Then
                Kill(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""))
            End If
            Using SendFile As New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), True) 'C:\T1994\SALJI\pos_ext.eln

                Dim Pcmd As String = "301" & "," & "1,______,_,__" & ";" & vbCrLf '301;Zatvaranje racuna
                SendFile.Write(Pcmd & vbCrLf)

                SendFile.Flush()
                SendFile.Close()
                'komanda na cekanju -------------------------------------

                Shell(GetSetting(myEXEname, "Param", "FiskalniPrinterProgram", "") & " COM1" & " 115200 " & GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), vbHide, True)
            End Using
            poruka_radim(True, "", "") : Application.DoEvents()
            Return True

        Catch ex As Exception
            poruka_radim(True, "", "") : Application.DoEvents()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The command is bound to myConnection and mTransaction, so the caller must have both open and
    ''' the update commits or rolls back with the caller's transaction. If the ODGOVOR folder does
    ''' not exist, nothing is read and True is returned.
    ''' </summary>
    Private Function ProvjeraFiskalnogOdgovora_1(IDRacuna As Long, mStorno As Boolean) As Boolean
        Dim ispis As String
        Dim povrat_vrijednost As Boolean
        Try
            Dim ID As String = ""
            Dim Naredba As SqlClient.SqlCommand = New SqlClient.SqlCommand("", myConnection, mTransaction)
            ' Fixed five-second pause so the external program has time to write its reply file
            ' before it is opened.
            System.Threading.Thread.Sleep(5000)

            Select Case My.Computer.FileSystem.DirectoryExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\ODGOVOR\")
                Case True 'C:\T1994\ODGOVOR\odgovor.eln
                    ' The directory check above and the reply path both use the
                    ' PathFiskalniPrinter setting, so they point to the same folder.
                    Using ReadFromFile As New StreamReader(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\ODGOVOR\odgovor.eln", System.Text.Encoding.Default)
                        ' Reads the reply one line at a time until ReadLine returns Nothing at end
                        ' of file.
                        ispis = ReadFromFile.ReadLine : Dim IDRacunaOS As Long
                        While ispis IsNot Nothing
                            If Not mStorno Then
                                ' Only for a non-storno receipt: a line starting with BF: carries
                                ' the fiscal receipt number after the prefix.
                                If Mid(ispis, 1, 3) = "BF:" Then
                                    Dim mDatumZbo As Date = DatumZBO()
                                    ' Builds an 18-digit id from: the last 3 chars of MT; the
                                    ' two-digit year of DatumZBO; the last 3 of BrKase; Zadnji_Z
                                    ' of that year plus 1; and the last 7 chars of the receipt
                                    ' number. Each part is left-padded with zeros. Example: MT 5,
                                    ' BrKase 12, Zadnji_Z 41 and line "BF: 123" give 005, yy, 012,
                                    ' 042 and 0000123. Eighteen digits fit in a Long.
                                    IDRacunaOS = CLng(Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).ToString.PadLeft(3, "0") & Mid(Year(mDatumZbo), 3, 2).ToString.PadLeft(2, "0") & Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).ToString.PadLeft(3, "0") & (Zadnji_Z(Year(mDatumZbo)) + 1).ToString.PadLeft(3, "0") & Right(Trim(Mid(ispis, 4)), 7).ToString.PadLeft(7, "0"))
                                    Naredba.Parameters.Clear()
                                    ' The trimmed number text is passed as a parameter, while the
                                    ' computed id and IDRacuna are placed in the SQL text.
                                    Naredba.Parameters.AddWithValue("@BrRacuna", Trim(Mid(ispis, 4)))
                                    ID = " UPDATE RacuniG SET BrRacuna = @BrRacuna, IDORG=" & IDRacunaOS & " where ID = " & IDRacuna
                                    Naredba.CommandText = ID
                                    Naredba.ExecuteNonQuery()
                                End If
                            End If
                            ' Every reply line, storno or not, is appended to the archive only
                            ' when the PROMET_ARHIVA folder and the file already exist; the file
                            ' is never created here. The name uses MT, the current clock year and
                            ' ZBO_Z of MT. A non-numeric MT makes CInt throw into the Catch.
                            If My.Computer.FileSystem.DirectoryExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA") Then
                                If My.Computer.FileSystem.FileExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & Year(Date.Now) & "_" & ZBO_Z(CInt(GetSetting(myEXEname, "Param", "MT", "0"))) & ".txt") Then
                                    Using SendFileTxt As New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & Year(Date.Now) & "_" & ZBO_Z(CInt(GetSetting(myEXEname, "Param", "MT", "0"))) & ".txt", True)
                                        SendFileTxt.Write(ispis & vbCrLf)
                                        SendFileTxt.Flush()
                                        SendFileTxt.Close()
                                    End Using 'C:\T1994\PROMET_ARHIVA\MT_YEAR_ZBROJ.TXT 
                                End If
                            End If


                            ispis = ReadFromFile.ReadLine
                        End While
                    End Using
                    ' After the last line, a separator is appended under the same existence
                    ' checks, so each reply stays apart in the archive.
                    If My.Computer.FileSystem.DirectoryExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA") Then
                        If My.Computer.FileSystem.FileExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & Year(Date.Now) & "_" & ZBO_Z(CInt(GetSetting(myEXEname, "Param", "MT", "0"))) & ".txt") Then
                            Using SendFileTxt As New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & Year(Date.Now) & "_" & ZBO_Z(CInt(GetSetting(myEXEname, "Param", "MT", "0"))) & ".txt", True)
                                SendFileTxt.Write("======================================================================" & vbCrLf)
                                SendFileTxt.Flush()
                                SendFileTxt.Close()
                            End Using
                        End If
                    End If


            End Select

            ' Returns True whether or not a BF line was found.
            Return True

        Catch ex As Exception
            ' Clears the busy indicator and shows the error text under a fiscal receipt caption.
            Call poruka_radim(True, "", "") : Application.DoEvents()
            moj_msgbox("GREŠKA PRI PROVJERI ODGOVORA" & vbNewLine & ex.Message, "FISKALNI RAČUN", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            povrat_vrijednost = False
        End Try
        ' Reached only through the Catch, so the result here is False.
        Return povrat_vrijednost

    End Function
#End Region
End Module
