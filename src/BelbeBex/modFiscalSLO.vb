' Sends a receipt to fiscalisation through SmartFiskalSLO.Alati.SLO_Racun and writes the returned
' codes back to the receipt's row. The update uses the shared myConnection and mTransaction, so it
' belongs to the caller's open transaction.
Imports SmartPOS
Imports System.Data.SqlClient

Namespace Global.BelbeBex
Module modFiscalSLO
    ''' <summary>
    ''' The result is read as semicolon-separated parts: part 0 is ZKI, part 1 the status and part 2
    ''' JIR. Z;OK;J writes both codes, Z;ERR writes only ZKI, and a reply without a semicolon writes
    ''' nothing and returns False. Zakljuceni selects MPRGlava instead of RacuniG.
    ''' </summary>
    Function FiscalRacunSLO(ID As Long, Zakljuceni As Boolean) As Boolean

        Dim mSQL As String = ""
        Dim cmd1 As New SqlCommand("", myConnection, mTransaction)

        ' A timeout of 0 removes the time limit on the update.
        cmd1.CommandTimeout = 0
        Dim mResult As String = ""
        Try

            mResult = SmartFiskalSLO.Alati.SLO_Racun(myConnection.ConnectionString, ID, mOIBKorisnika, myCertDEMO, "", Zakljuceni, "")

            Dim myarrProvjera() = Split(mResult, ";")
            If myarrProvjera.Count > 1 Then
                If myarrProvjera(1) = "OK" AndAlso myarrProvjera.Count > 2 Then
                    If Not (Zakljuceni) Then
                        mSQL = "UPDATE RacuniG SET ZKI=@ZKI, JIR=@JIR where ID=@ID"
                    Else
                        mSQL = "UPDATE MPRGlava SET ZKI=@ZKI, JIR=@JIR where ID=@ID"
                    End If
                    cmd1.Parameters.AddWithValue("@JIR", myarrProvjera(2))
                Else
                    ' When the status is not OK or no JIR is returned, only ZKI is written and JIR
                    ' keeps its old value.
                    If Not (Zakljuceni) Then
                        mSQL = "UPDATE RacuniG SET ZKI=@ZKI where ID=@ID"
                    Else
                        mSQL = "UPDATE MPRGlava SET ZKI=@ZKI where ID=@ID"
                    End If
                End If

                ' Parameters are matched by name, so adding @JIR before @ZKI does not matter.
                cmd1.Parameters.AddWithValue("@ZKI", myarrProvjera(0))
                cmd1.Parameters.AddWithValue("@ID", ID)
                cmd1.CommandText = mSQL
                cmd1.ExecuteNonQuery()
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

End Module
End Namespace
