' Handles the file exchange with a fiscal printer driver through the folder in the
' PathFiskalniPrinter setting, which defaults to C:\T1994. ObrisiDirSalji empties that folder's
' SALJI subfolder. ProvjeraFiskalnogOdgovora_0 reads the response file named by the
' FiskalnaDatSend setting from SALJI. For successful non-storno receipts it writes the printer's
' receipt number into RacuniG, and it copies every response line into a per-year archive file in
' PROMET_ARHIVA when that file already exists. Database writes go through the shared myConnection
' and mTransaction.
Imports SmartPOS.MyCls
Imports Tring.Fiscal.Driver
Imports SmartSignXML
Imports System.Data.SqlClient
Imports System.IO


Partial Module modFiskalniIspis
    Private pr As New TringFiskalniPrinter
    Private statusServera As Boolean = False

    ''' <summary>
    ''' Returns True when SALJI is missing or every file in it was deleted. It returns False as soon
    ''' as any delete throws, and the remaining files stay in place.
    ''' </summary>
    Private Function ObrisiDirSalji() As Boolean

        ' ***************************************************************
        ' Procedura: ObrisiDirSalji()
        ' Opis     : Brisanje file-ova iz SALJI foldera 
        ' ***************************************************************

        Try
            If My.Computer.FileSystem.DirectoryExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI") = True Then
                Dim sDatoteka As String

                ' Only files are deleted; subfolders of SALJI are left untouched.
                For Each sDatoteka In Directory.GetFiles(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI")
                    System.IO.File.Delete(sDatoteka)
                Next
            End If
            ObrisiDirSalji = True

        Catch ex As Exception
            ObrisiDirSalji = False
        End Try
    End Function

    ''' <summary>
    ''' IDRacuna selects the RacuniG row to update. When mStorno is True the database update is
    ''' skipped, but lines are still archived.
    ''' </summary>
    Private Function ProvjeraFiskalnogOdgovora_0(ByVal IDRacuna As Long, ByVal mStorno As Boolean) As Boolean

        ' ***************************************************************
        ' Procedura: ProvjeraFiskalnogOdgovora_0()
        ' Opis     : Čitanje FISKALNA.DAT datoteke SALJI 
        ' ***************************************************************

        Try
            Dim mySQL As String = ""

            ' The command is bound to the shared transaction, so the update commits or rolls back
            ' together with the caller's other work.
            Dim myCmd As New SqlCommand("", myConnection, mTransaction)
            ' When SALJI does not exist, nothing is read and the function still returns True.
            If My.Computer.FileSystem.DirectoryExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\") = True Then
                ' procitaj FISKALNA.DAT datoteku 
                Using sr As System.IO.StreamReader = New System.IO.StreamReader((GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\SALJI\" & GetSetting(myEXEname, "Param", "FiskalnaDatSend", "")), System.Text.Encoding.Default)

                    Dim line As String
                    Dim tmp() As String
                    Dim noviOrgBroj As Long
                    line = sr.ReadLine
                    Do While line IsNot Nothing
                        ' Fields are comma-separated: code 56 in field 0 marks a fiscal receipt,
                        ' field 4 starting with "Ok" marks success, and field 5 holds the receipt
                        ' number. A matching line with fewer than six fields throws and ends the
                        ' whole read with False.
                        tmp = Split(line, ",")

                        If mStorno = False Then
                            If tmp(0) = "56" Then    ' FISKALNI RACUN 
                                If Mid(tmp(4), 1, 2) = "Ok" Then
                                    Dim YY_DateTime As DateTime = DatumZBO()
                                    Dim noviOrgBrojString() As String

                                    ReDim noviOrgBrojString(4)
                                    noviOrgBrojString(0) = Right(GetSetting(myEXEname, "Param", "MT", "0"), 3).ToString.PadLeft(3, "0")
                                    noviOrgBrojString(1) = Mid(Year(YY_DateTime), 3, 2).ToString.PadLeft(2, "0")
                                    noviOrgBrojString(2) = Right(GetSetting(myEXEname, "Param", "BrKase", "0"), 3).ToString.PadLeft(3, "0")
                                    noviOrgBrojString(3) = (Zadnji_Z(Year(YY_DateTime)) + 1).ToString.PadLeft(3, "0")
                                    noviOrgBrojString(4) = Right(tmp(5), 7).ToString.PadLeft(7, "0")
                                    ' Five zero-padded parts are concatenated into one number. For
                                    ' example, MT "12" gives "012", a year ending in 24 gives
                                    ' "24", BrKase "3" gives "003", Zadnji_Z returning 7 gives
                                    ' "008", and field 5 "145" gives "0000145", producing
                                    ' 12240030080000145. Longer settings are cut to their last
                                    ' three digits.
                                    noviOrgBroj = CLng(String.Concat(noviOrgBrojString))

                                    mySQL = " UPDATE RacuniG SET BrRacuna = @BrRacuna, IDOrg=@IDOrg where ID = @ID"
                                    myCmd.CommandText = mySQL
                                    myCmd.Parameters.Clear()
                                    ' BrRacuna receives the raw field 5 text, while IDOrg receives
                                    ' the composite number.
                                    myCmd.Parameters.AddWithValue("@BrRacuna", tmp(5))
                                    myCmd.Parameters.AddWithValue("@IDOrg", noviOrgBroj)
                                    myCmd.Parameters.AddWithValue("@ID", IDRacuna)
                                    myCmd.ExecuteNonQuery()
                                End If
                            End If
                        End If


                        ' ako arhivska datoteka postoji u PROMET_ARHIVA direktoriju upiši liniju u nju
                        If My.Computer.FileSystem.DirectoryExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA") = True Then
                            ' The archive name is MT, the current year and ZBO_Z of MT joined by
                            ' underscores. No archive file is created here. A non-numeric MT makes
                            ' CInt throw, which ends the read with False.
                            If My.Computer.FileSystem.FileExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & Year(Date.Now) & "_" & ZBO_Z(CInt(GetSetting(myEXEname, "Param", "MT", "0"))) & ".txt") = True Then
                                ' The writer opens in append mode and is reopened for every line.
                                Using writer As StreamWriter = New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & Year(Date.Now) & "_" & ZBO_Z(CInt(GetSetting(myEXEname, "Param", "MT", "0"))) & ".txt", True)
                                    writer.Write(String.Concat(line, vbNewLine))
                                    writer.Flush()
                                    writer.Close()
                                End Using
                            End If
                        End If

                        line = sr.ReadLine
                    Loop
                End Using
                ' A separator line is appended after the whole response file has been copied,
                ' dividing one batch from the next in the archive.
                If My.Computer.FileSystem.DirectoryExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA") = True Then
                    If My.Computer.FileSystem.FileExists(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & Year(Date.Now) & "_" & ZBO_Z(CInt(GetSetting(myEXEname, "Param", "MT", "0"))) & ".txt") = True Then
                        Using writer As StreamWriter = New StreamWriter(GetSetting(myEXEname, "Param", "PathFiskalniPrinter", "C:\T1994") & "\PROMET_ARHIVA\" & GetSetting(myEXEname, "Param", "MT", "0") & "_" & Year(Date.Now) & "_" & ZBO_Z(CInt(GetSetting(myEXEname, "Param", "MT", "0"))) & ".txt", True)
                            writer.Write("======================================================================" + vbNewLine)
                            writer.Flush()
                            writer.Close()
                        End Using
                    End If
                End If

            End If


            ProvjeraFiskalnogOdgovora_0 = True
        Catch ex As Exception
            ' Any failure shows the message and returns False. Updates that already ran stay
            ' inside the transaction for the caller to commit or roll back.
            moj_msgbox("GREŠKA PRI PROVJERI ODGOVORA" + vbNewLine + ex.Message, "FISKALNI RAČUN", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
            ProvjeraFiskalnogOdgovora_0 = False
        End Try
    End Function

End Module
