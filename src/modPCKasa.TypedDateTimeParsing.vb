' Parses dates and times typed in by users into Date values and returns fixed fallback values
' instead of throwing. IzrDatum turns several day-month-year layouts into one 14-digit
' ddMMyyyyHHmmss string, checks each field, and then builds the Date. IzrSat reads a three- or
' four-digit hour-minute entry as a time of day. Empty or "0" input gives the current moment or
' midnight, and invalid input gives 1 January 1900 or midnight.
Imports System.Data.OracleClient
Imports System.Data.SqlClient
Imports System.Web.Script.Serialization
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports RestSharp
Imports System.Web

Partial Module modPCKasa
    ''' <summary>
    ''' Converts an entered date, with or without a time, to a Date, or returns 1 January 1900 when
    ''' the input cannot be read.
    ''' </summary>
    Function IzrDatum(ByVal UneseniDatum As String) As Date
        ' Empty or "0" input yields Now, which includes the current time of day.
        If UneseniDatum = "" Or UneseniDatum = "0" Then
            IzrDatum = Now
            Exit Function
        End If

        Try
            ' Date-only layouts dd.MM.yyyy, dd,MM,yyyy and dd/MM/yyyy lose their separators and
            ' get the current HHmmss appended, so all of them reach the checks below as 14 digits.
            If Len(UneseniDatum) = 10 And Mid(UneseniDatum, 3, 1) = "." And Mid(UneseniDatum, 6, 1) = "." Then
                UneseniDatum = Mid(UneseniDatum, 1, 2) & Mid(UneseniDatum, 4, 2) & Mid(UneseniDatum, 7, 4) & Format(Now, "HHmmss")
            Else
                If Len(UneseniDatum) = 10 And Mid(UneseniDatum, 3, 1) = "," And Mid(UneseniDatum, 6, 1) = "," Then
                    UneseniDatum = Mid(UneseniDatum, 1, 2) & Mid(UneseniDatum, 4, 2) & Mid(UneseniDatum, 7, 4) & Format(Now, "HHmmss")
                Else
                    If Len(UneseniDatum) = 10 And Mid(UneseniDatum, 3, 1) = "/" And Mid(UneseniDatum, 6, 1) = "/" Then
                        UneseniDatum = Mid(UneseniDatum, 1, 2) & Mid(UneseniDatum, 4, 2) & Mid(UneseniDatum, 7, 4) & Format(Now, "HHmmss")
                    Else
                        ' The 19-character layouts with a time part take hours, minutes and
                        ' seconds from positions 12, 15 and 18, after the space and colons.
                        If Len(UneseniDatum) = 19 And Mid(UneseniDatum, 3, 1) = "." And Mid(UneseniDatum, 6, 1) = "." And Mid(UneseniDatum, 11, 1) = " " And Mid(UneseniDatum, 14, 1) = ":" And Mid(UneseniDatum, 17, 1) = ":" Then
                            UneseniDatum = Mid(UneseniDatum, 1, 2) & Mid(UneseniDatum, 4, 2) & Mid(UneseniDatum, 7, 4) & Mid(UneseniDatum, 12, 2) & Mid(UneseniDatum, 15, 2) & Mid(UneseniDatum, 18, 2)
                        Else
                            If Len(UneseniDatum) = 19 And Mid(UneseniDatum, 3, 1) = "," And Mid(UneseniDatum, 6, 1) = "," And Mid(UneseniDatum, 11, 1) = " " And Mid(UneseniDatum, 14, 1) = ":" And Mid(UneseniDatum, 17, 1) = ":" Then
                                UneseniDatum = Mid(UneseniDatum, 1, 2) & Mid(UneseniDatum, 4, 2) & Mid(UneseniDatum, 7, 4) & Mid(UneseniDatum, 12, 2) & Mid(UneseniDatum, 15, 2) & Mid(UneseniDatum, 18, 2)
                            Else
                                If Len(UneseniDatum) = 19 And Mid(UneseniDatum, 3, 1) = "/" And Mid(UneseniDatum, 6, 1) = "/" And Mid(UneseniDatum, 11, 1) = " " And Mid(UneseniDatum, 14, 1) = ":" And Mid(UneseniDatum, 17, 1) = ":" Then
                                    UneseniDatum = Mid(UneseniDatum, 1, 2) & Mid(UneseniDatum, 4, 2) & Mid(UneseniDatum, 7, 4) & Mid(UneseniDatum, 12, 2) & Mid(UneseniDatum, 15, 2) & Mid(UneseniDatum, 18, 2)
                                Else
                                    ' An 8-character entry is taken as ddMMyyyy, is rebuilt
                                    ' unchanged and gets the current time. Any other length falls
                                    ' through and is rejected by the length check.
                                    If Len(UneseniDatum) = 8 Then
                                        UneseniDatum = Mid(UneseniDatum, 1, 2) & Mid(UneseniDatum, 3, 2) & Mid(UneseniDatum, 5, 4) & Format(Now, "HHmmss")
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' A separator left over from an unmatched layout makes the value non-numeric, so it
            ' ends here.
            If Not IsNumeric(UneseniDatum) Then GoTo ERR
            If Not Len(UneseniDatum) = 14 Then GoTo ERR
            If CDbl(Mid(UneseniDatum, 1, 2)) > 31 Then GoTo ERR
            If CDbl(Mid(UneseniDatum, 1, 2)) < 1 Then GoTo ERR
            If CDbl(Mid(UneseniDatum, 3, 2)) > 12 Then GoTo ERR
            If CDbl(Mid(UneseniDatum, 3, 2)) < 1 Then GoTo ERR
            ' DateSerial rolls an impossible day into the next month. Day 31 of month 04 comes
            ' back as day 1, so the mismatch rejects it.
            If DateSerial(CInt(Mid(UneseniDatum, 5, 4)), CInt(Mid(UneseniDatum, 3, 2)), CInt(Mid(UneseniDatum, 1, 2))).Day <> CInt(Mid(UneseniDatum, 1, 2)) Then GoTo ERR
            If CDbl(Mid(UneseniDatum, 9, 2)) > 23 Then GoTo ERR
            If CDbl(Mid(UneseniDatum, 11, 2)) > 59 Then GoTo ERR
            If CDbl(Mid(UneseniDatum, 13, 2)) > 59 Then GoTo ERR

            ' The date and time are joined as text and parsed again with CDate, so this step
            ' relies on the current culture's date format.
            Return CDate(DateSerial(CInt(Mid(UneseniDatum, 5, 4)), CInt(Mid(UneseniDatum, 3, 2)), CInt(Mid(UneseniDatum, 1, 2))) & " " & TimeSerial(CInt(Mid(UneseniDatum, 9, 2)), CInt(Mid(UneseniDatum, 11, 2)), CInt(Mid(UneseniDatum, 13, 2))))
        Catch ex As Exception
            ' Conversion errors, such as a year DateSerial cannot build, give the same 1900
            ' fallback as the ERR path.
            Return DateSerial(1900, 1, 1)
        End Try

ERR:
        Return DateSerial(1900, 1, 1)
    End Function
    ''' <summary>
    ''' Reads an entered time as HMM or HHMM and returns midnight when the input is empty or
    ''' invalid.
    ''' </summary>
    Function IzrSat(ByVal UneseniDatum As String) As Date
        If UneseniDatum = "" Or UneseniDatum = "0" Then
            IzrSat = TimeSerial(0, 0, 0)
            Exit Function
        End If

        Try
            If Not IsNumeric(UneseniDatum) Then GoTo ERR
            ' "930" and "0930" both give 9:30. Any other length goes to ERR.
            If Not (Len(UneseniDatum) = 4 Or Len(UneseniDatum) = 3) Then GoTo ERR
            If Len(UneseniDatum) = 4 Then
                UneseniDatum = Mid(UneseniDatum, 1, 2) & Mid(UneseniDatum, 3, 2)
                If CDbl(Mid(UneseniDatum, 1, 2)) > 23 Then GoTo ERR
                If CDbl(Mid(UneseniDatum, 1, 2)) < 0 Then GoTo ERR
                If CDbl(Mid(UneseniDatum, 3, 2)) > 59 Then GoTo ERR
                If CDbl(Mid(UneseniDatum, 3, 2)) < 0 Then GoTo ERR
                Return TimeSerial(CInt(Mid(UneseniDatum, 1, 2)), CInt(Mid(UneseniDatum, 3, 2)), 0)
            Else
                If Len(UneseniDatum) = 3 Then
                    UneseniDatum = Mid(UneseniDatum, 1, 1) & Mid(UneseniDatum, 2, 2)
                    If CDbl(Mid(UneseniDatum, 1, 1)) > 23 Then GoTo ERR
                    If CDbl(Mid(UneseniDatum, 1, 1)) < 0 Then GoTo ERR
                    If CDbl(Mid(UneseniDatum, 2, 2)) > 59 Then GoTo ERR
                    If CDbl(Mid(UneseniDatum, 2, 2)) < 0 Then GoTo ERR
                    Return TimeSerial(CInt(Mid(UneseniDatum, 1, 1)), CInt(Mid(UneseniDatum, 2, 2)), 0)
                End If
            End If
        Catch ex As Exception
            ' Failures return midnight, the same value as empty input, so callers cannot tell the
            ' two cases apart.
            Return TimeSerial(0, 0, 0)
        End Try

ERR:
        Return TimeSerial(0, 0, 0)
    End Function
End Module
