' Looks up a payment kind and computes the next R1 or invoice number for the current myMT and the
' year of ZBO_Datum(myMT), reading RacuniG first and MprGlava only when RacuniG yields zero.
Partial Module mod_naplata

    Function vrsta_placanja(ByVal id_placanja As Integer) As Integer
        Try
            Dim ds As DataTable = SelectResult("select vrsta from vrsteplacanja where id=" & id_placanja)
            ' Returns -1 both when the id has no row and when the query fails.
            If ds.Rows.Count = 0 Then
                Return -1
            Else
                Return ds.Rows(0)("vrsta")
            End If
        Catch ex As Exception
            Return -1
        End Try
    End Function


    Public Function daj_slijedeci_broj_R1() As Integer
        Dim dt As DataTable
        dt = SelectResult("select isnull(max(BrojR1),0) br from RacuniG where mt=" & myMT & " and godina=" & Year(ZBO_Datum(myMT)))
        ' A zero maximum from RacuniG falls back to MprGlava, e.g. RacuniG max 0 and MprGlava max
        ' 41 returns 42.
        If dt.Rows(0)("br") = 0 Then
            dt = SelectResult("select isnull(max(BrojR1),0) br from MprGlava where mt=" & myMT & " and godina=" & Year(ZBO_Datum(myMT)))
        End If
        Return dt.Rows(0)("br") + 1
    End Function

    Public Function daj_slijedeci_broj_fakture() As Integer
        Dim dt As DataTable
        dt = SelectResult("select isnull(max(BrojFakture),0) br from RacuniG where mt=" & myMT & " and godina=" & Year(ZBO_Datum(myMT)))
        ' With both maxima zero, numbering starts at 1.
        If dt.Rows(0)("br") = 0 Then
            dt = SelectResult("select isnull(max(BrojFakture),0) br from MprGlava where mt=" & myMT & " and godina=" & Year(ZBO_Datum(myMT)))
        End If
        Return dt.Rows(0)("br") + 1
    End Function

End Module
