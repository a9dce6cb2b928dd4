Imports System.Data.SqlClient

''' <summary>
''' Link to the telephone central (setting PovezanoSTelCentralom = "1"). The central writes each
''' call into NarudzbeTel; a call whose handset is lifted has Status 1. The timer TimerTelCentrala looks for such a
''' call of this MT and till, takes its number and call ID and opens frmTelPoziv. The order code
''' marks the call's rows Status 2 when its order is printed, clears Telefon and DignutaSlusalica
''' and starts TimerTelCentrala again.
''' </summary>
Module modTelCentrala

    Public Telefon As String = Nothing
    Public IDPoziva As String = ""
    Public DignutaSlusalica As Boolean = False
    Public WithEvents TimerTelCentrala As New System.Windows.Forms.Timer With {.Interval = 1000}

    Public Sub PokreniTimerTelCentrala()
        If GetSetting(myEXEname, "Param", "PovezanoSTelCentralom", "0") = "1" Then
            TimerTelCentrala.Start()
        End If
    End Sub

    Private Sub TimerTelCentrala_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerTelCentrala.Tick
        If DignutaSlusalica Then Exit Sub
        Dim tbl As New DataTable
        Try
            Dim cmd As New SqlCommand("Select TOP 1 BrojTelefona, IDPoziva from NarudzbeTel where MT=@MT and Kasa=@Kasa and Status=1 order by VrijemePoziva", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@MT", CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))))
            cmd.Parameters.AddWithValue("@Kasa", CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
            Using reader As SqlDataReader = cmd.ExecuteReader()
                tbl.Load(reader)
            End Using
        Catch ex As Exception
            Exit Sub
        End Try
        If tbl.Rows.Count = 0 Then Exit Sub

        TimerTelCentrala.Stop()
        Telefon = tbl.Rows(0)("BrojTelefona").ToString
        IDPoziva = tbl.Rows(0)("IDPoziva").ToString
        DignutaSlusalica = True
        frmTelPoziv.Show()
    End Sub

End Module
