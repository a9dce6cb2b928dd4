''' <summary>
''' Looks up a tax category text by ID through SelectResult, in PoreziPDV when VrstaPoreza is 0 and
''' in PoreziPP when it is 1. Any other kind leaves the table empty, so it falls into the no-row
''' case. Every failure path, including exceptions, returns "?".
''' </summary>
Module modUGOIspisi

    Public Function OznakaPorezaZnak(ByVal VrstaPoreza As Integer, ByVal IDPoreza As Integer) As String
        Try
            Dim dtPorez As New DataTable
            If VrstaPoreza = 0 Then
                dtPorez = SelectResult("Select Kategorija from PoreziPDV where ID=" & IDPoreza, False, Nothing)
            ElseIf VrstaPoreza = 1 Then
                dtPorez = SelectResult("Select Kategorija from PoreziPP where ID=" & IDPoreza, False, Nothing)
            Else
                OznakaPorezaZnak = "?"
            End If
            If dtPorez.Rows.Count = 0 Then
                OznakaPorezaZnak = "?"
            Else
                OznakaPorezaZnak = dtPorez.Rows(0)("Kategorija")
            End If
            dtPorez = Nothing
            Return OznakaPorezaZnak
        Catch ex As Exception
            OznakaPorezaZnak = "?"
        End Try
    End Function

End Module
