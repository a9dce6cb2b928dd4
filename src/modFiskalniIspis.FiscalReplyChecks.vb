' These two functions read the fiscal printer's reply file from the SALJI folder under the
' configured printer path, one line at a time, and split each line on semicolons. For a sale (not
' a storno), a line whose first field starts with "J" and whose second field is
' "LastReceiptNumber" triggers an UPDATE of the RacuniG row. That update runs on the shared
' myConnection inside mTransaction. Every line read is also appended to an archive text file in
' PROMET_ARHIVA, but only if that file already exists, and a separator line follows the loop. Both
' functions have the same body, return True when done or when SALJI is absent, and return False
' after showing a message box on any exception.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Security.Permissions
Imports System.Security.Cryptography
Imports System.Text
Imports SmartFiskalSLO.SmartFiskalSLO

Partial Module modFiskalniIspis

    ''' <summary>
    ''' If the SALJI folder does not exist, nothing is read or written and the function still
    ''' returns True, so callers cannot tell that case from a processed reply.
    ''' </summary>
    Private Function ProvjeraFiskalnogOdgovora_2(ByVal IDRacuna As Long, ByVal mStorno As Boolean) As Boolean
        Try
            Dim SqlLinija As String = ""
            Dim MySCSql = New SqlCommand("", myConnection, mTransaction)
            If My.Computer.FileSystem.DirectoryExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\") Then
                ' The file name comes from the FiskalnaDatSend setting. If the file is missing,
                ' the StreamReader constructor throws and control goes to the Catch, giving False.
                Using MyFile As New System.IO.StreamReader(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), System.Text.Encoding.Default)
                    Dim buffer As String = MyFile.ReadLine()
                    While Not buffer Is Nothing
                        ' Fields are used by position: 0 is the record type, 1 is the key, and 2
                        ' is the value. A "J" line without a semicolon makes MySplit(1) throw,
                        ' which ends the whole read through the Catch.
                        Dim MySplit As String() = Split(buffer, ";")
                        If mStorno = False Then
                            If Mid(MySplit(0), 1, 1) = "J" Then
                                If MySplit(1) = "LastReceiptNumber" Then
                                    Dim ZBORac As Date = DatumZBO()
                                    ' The number is built as text and converted to Long, so
                                    ' leading zeros are lost. For example, MT "12" becomes "012",
                                    ' a ZBO year ending in 24 gives "24", BrKase "5" becomes
                                    ' "005", and Zadnji_Z returning 7 gives "008". A reply value
                                    ' "123" becomes "0000123". These join as "012240050080000123",
                                    ' which is stored as 12240050080000123.
                                    Dim BrojRacunaG As Long = Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).ToString.PadLeft(3, "0") &
                                                   Mid(Year(ZBORac), 3, 2).ToString.PadLeft(2, "0") &
                                                   Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).ToString.PadLeft(3, "0") &
                                                   (Zadnji_Z(Year(ZBORac)) + 1).ToString.PadLeft(3, "0") &
                                                   Right(MySplit(2), 7).ToString.PadLeft(7, "0")
                                    ' BrRacuna receives the raw third field as text, while IDOrg
                                    ' receives the composed number. The command is reused for
                                    ' every matching line, so Parameters.Clear prevents duplicate
                                    ' parameter names on a second match.
                                    SqlLinija = " UPDATE RacuniG SET BrRacuna = @BrRacuna, IDOrg=@IDOrg where ID = @ID"
                                    MySCSql.CommandText = SqlLinija
                                    MySCSql.Parameters.Clear()
                                    MySCSql.Parameters.AddWithValue("@BrRacuna", MySplit(2))
                                    MySCSql.Parameters.AddWithValue("@IDOrg", BrojRacunaG)
                                    MySCSql.Parameters.AddWithValue("@ID", IDRacuna)
                                    MySCSql.ExecuteNonQuery()
                                End If
                            End If
                        End If
                        ' The archive path is <MT>_<current year>_<ZBO_Z(MT)>.txt. It uses the
                        ' year of Date.Now, not the ZBO year used for the number above. The writer
                        ' opens in append mode and is reopened for each line.
                        If My.Computer.FileSystem.DirectoryExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA") Then
                            If My.Computer.FileSystem.FileExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & Year(Date.Now) & "_" & ZBO_Z(GetSetting(myEXEname, "Param", "MT", "0")) & ".txt") Then
                                Using MyFileO As New System.IO.StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & Year(Date.Now) & "_" & ZBO_Z(GetSetting(myEXEname, "Param", "MT", "0")) & ".txt", True)
                                    ' CRLF is written explicitly so each reply line keeps its own
                                    ' line in the archive.
                                    MyFileO.Write(buffer & Chr(13) & Chr(10)) : MyFileO.Flush() : MyFileO.Close()
                                End Using
                            End If
                        End If
                        ' Reading stops when ReadLine returns Nothing at end of file.
                        buffer = MyFile.ReadLine()
                    End While
                End Using
                ' The separator is written after all reply lines, marking where this reply ends in
                ' the archive. It is skipped under the same folder and file checks as the per-line
                ' writes.
                If My.Computer.FileSystem.DirectoryExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA") Then
                    If My.Computer.FileSystem.FileExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & Year(Date.Now) & "_" & ZBO_Z(GetSetting(myEXEname, "Param", "MT", "0")) & ".txt") Then
                        Using MyFileO As New System.IO.StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & Year(Date.Now) & "_" & ZBO_Z(GetSetting(myEXEname, "Param", "MT", "0")) & ".txt", True)
                            MyFileO.Write("======================================================================" & Chr(13) & Chr(10)) : MyFileO.Flush() : MyFileO.Close()
                        End Using
                    End If
                End If
            End If
            Return True
        Catch exErr As Exception
            ' Any database, file or parsing error lands here. An UPDATE or archive lines already
            ' written before the error are not undone by this function.
            moj_msgbox("GREŠKA PRI PROVJERI ODGOVORA" & Chr(13) & Chr(10) & exErr.Message, "FISKALNI RAČUN", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The body matches ProvjeraFiskalnogOdgovora_2 step for step, so an edit to reply handling in
    ''' one does not reach the other.
    ''' </summary>
    Private Function ProvjeraFiskalnogOdgovora_3(ByVal IDRacuna As Long, ByVal mStorno As Boolean) As Boolean
        Try
            Dim SqlLinija As String = ""
            Dim MySCSql = New SqlCommand("", myConnection, mTransaction)
            If My.Computer.FileSystem.DirectoryExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\") Then
                Using MyFile As New System.IO.StreamReader(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", ""), System.Text.Encoding.Default)
                    Dim buffer As String = MyFile.ReadLine()
                    While Not buffer Is Nothing
                        Dim MySplit As String() = Split(buffer, ";")
                        If mStorno = False Then
                            If Mid(MySplit(0), 1, 1) = "J" Then
                                If MySplit(1) = "LastReceiptNumber" Then
                                    Dim ZBORac As Date = DatumZBO()
                                    ' Zadnji_Z is called with the year of DatumZBO, and one is
                                    ' added to its result before padding to three digits.
                                    Dim BrojRacunaG As Long = Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).ToString.PadLeft(3, "0") &
                                                   Mid(Year(ZBORac), 3, 2).ToString.PadLeft(2, "0") &
                                                   Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).ToString.PadLeft(3, "0") &
                                                   (Zadnji_Z(Year(ZBORac)) + 1).ToString.PadLeft(3, "0") &
                                                   Right(MySplit(2), 7).ToString.PadLeft(7, "0")
                                    ' The UPDATE goes through mTransaction, so whether it persists
                                    ' depends on how the caller ends that transaction.
                                    SqlLinija = " UPDATE RacuniG SET BrRacuna = @BrRacuna, IDOrg=@IDOrg where ID = @ID"
                                    MySCSql.CommandText = SqlLinija
                                    MySCSql.Parameters.Clear()
                                    MySCSql.Parameters.AddWithValue("@BrRacuna", MySplit(2))
                                    MySCSql.Parameters.AddWithValue("@IDOrg", BrojRacunaG)
                                    MySCSql.Parameters.AddWithValue("@ID", IDRacuna)
                                    MySCSql.ExecuteNonQuery()
                                End If
                            End If
                        End If
                        If My.Computer.FileSystem.DirectoryExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA") Then
                            ' When the archive file has not been created beforehand, reply lines
                            ' are silently not archived.
                            If My.Computer.FileSystem.FileExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & Year(Date.Now) & "_" & ZBO_Z(GetSetting(myEXEname, "Param", "MT", "0")) & ".txt") Then
                                Using MyFileO As New System.IO.StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & Year(Date.Now) & "_" & ZBO_Z(GetSetting(myEXEname, "Param", "MT", "0")) & ".txt", True)
                                    MyFileO.Write(buffer & Chr(13) & Chr(10)) : MyFileO.Flush() : MyFileO.Close()
                                End Using
                            End If
                        End If
                        buffer = MyFile.ReadLine()
                    End While
                End Using
                ' With an empty reply file, the loop body never runs and only the separator line
                ' is appended.
                If My.Computer.FileSystem.DirectoryExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA") Then
                    If My.Computer.FileSystem.FileExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & Year(Date.Now) & "_" & ZBO_Z(GetSetting(myEXEname, "Param", "MT", "0")) & ".txt") Then
                        Using MyFileO As New System.IO.StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & Year(Date.Now) & "_" & ZBO_Z(GetSetting(myEXEname, "Param", "MT", "0")) & ".txt", True)
                            MyFileO.Write("======================================================================" & Chr(13) & Chr(10)) : MyFileO.Flush() : MyFileO.Close()
                        End Using
                    End If
                End If

            End If
            Return True
        Catch exErr As Exception
            ' The message box is shown from inside the function, so callers only receive False and
            ' no exception.
            moj_msgbox("GREŠKA PRI PROVJERI ODGOVORA" & Chr(13) & Chr(10) & exErr.Message, "FISKALNI RAČUN", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function

End Module
