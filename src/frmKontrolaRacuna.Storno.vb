Imports System.Data.SqlClient

Partial Public Class frmKontrolaRacuna
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reverses receipt mIDRacuna through modPCKasa.Storno, from the closed (MPR*) tables when
    ''' Zakljuceni is True and from the open (Racuni*) ones otherwise, for the paid total of the
    ''' receipt. Returns True when the source receipt now carries the link to its cancellation
    ''' (StornoVezaID). The cancellation receipt is printed as modPCKasa.Storno prints it.
    ''' </summary>
    Private Function Storno(ByVal mIDRacuna As Long, ByVal Zakljuceni As Boolean, ByVal SlanjeUPU As Boolean, ByVal IspisRacuna As Boolean) As Boolean
        Dim tbl As DataTable
        Dim Iznos As Decimal = 0
        Try
            tbl = UpitStorno("Select isnull(SUM(Iznos),0) as Iznos from " & IIf(Zakljuceni, "MPRPlacanja", "RacuniP") & " where ID=@ID", mIDRacuna)
            If tbl.Rows.Count > 0 Then Iznos = tbl.Rows(0)("Iznos")

            modPCKasa.Storno(mIDRacuna, Iznos, SlanjeUPU, "", Nothing, Zakljuceni)

            tbl = UpitStorno("Select isnull(StornoVezaID,0) as StornoVezaID from " & IIf(Zakljuceni, "MPRGlava", "RacuniG") & " where ID=@ID", mIDRacuna)
            Return tbl.Rows.Count > 0 AndAlso CLng(tbl.Rows(0)("StornoVezaID")) <> 0
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function UpitStorno(ByVal SqlString As String, ByVal mIDRacuna As Long) As DataTable
        Dim tbl As New DataTable
        Dim cmd As New SqlCommand(SqlString, myConnection, mTransaction)
        cmd.Parameters.AddWithValue("@ID", mIDRacuna)
        Using reader As SqlDataReader = cmd.ExecuteReader()
            tbl.Load(reader)
        End Using
        Return tbl
    End Function

End Class
