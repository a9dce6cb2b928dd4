Imports System.Data.SqlClient

Partial Module modPCKasa

    ''' <summary>
    ''' Logs an operator in. With Kartica (touch till) Zaporka is the code typed or read from a
    ''' card: a number of up to 10 digits is tried as KratkaSifra (unless PrijavaSamoSKarticom),
    ''' then the card code (RFIDConvert) as Sifra. Without it the operator is found by
    ''' Korisnik (UserName) and Zaporka (Pwd). The operator must be active and allowed to work at
    ''' this MT (MTOper, or PrebaciMTKasa). On success myID, myName, myUserName and myUserAdmin are
    ''' set and the operator's ID is returned; otherwise 0.
    ''' </summary>
    Public Function LoginOK(ByVal Kartica As Boolean, ByVal Zaporka As String, ByVal Korisnik As String) As Integer
        Dim dt As New DataTable
        Try
            Dim cmd As New SqlCommand("", myConnection, mTransaction)
            If Kartica Then
                Dim sTmp As String = Trim("" & Zaporka)
                If Len(sTmp) = 0 Then
                    Poruka(My.Resources.NEISPRAVNA_PRIJAVA)
                    Return 0
                End If
                If GetSetting(myEXEname, "Param", "PrijavaSamoSKarticom", "0") = "0" And IsNumeric(sTmp) And Len(sTmp) <= 10 Then
                    cmd.CommandText = "SELECT * FROM Operateri WHERE Aktivno=1 AND KratkaSifra=@KratkaSifra"
                    cmd.Parameters.AddWithValue("@KratkaSifra", CLng(sTmp))
                    dt.Load(cmd.ExecuteReader())
                End If
                If dt.Rows.Count = 0 Then
                    cmd.CommandText = "SELECT * FROM Operateri WHERE Aktivno=1 AND Sifra=@Sifra"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@Sifra", RFIDConvert(sTmp))
                    dt.Load(cmd.ExecuteReader())
                End If
            Else
                cmd.CommandText = "SELECT * FROM Operateri WHERE Aktivno=1 AND UserName=@UserName AND Pwd=@Pwd"
                cmd.Parameters.AddWithValue("@UserName", "" & Korisnik)
                cmd.Parameters.AddWithValue("@Pwd", "" & Zaporka)
                dt.Load(cmd.ExecuteReader())
            End If

            If dt.Rows.Count = 0 Then
                Poruka(My.Resources.NEISPRAVNA_PRIJAVA)
                Return 0
            End If

            Dim IDOper As Integer = CInt(dt.Rows(0)("ID"))
            cmd.Parameters.Clear()
            cmd.CommandText = "SELECT COUNT(*) FROM MTOper WHERE MT=@MT AND IDOper=@IDOper"
            cmd.Parameters.AddWithValue("@MT", CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))))
            cmd.Parameters.AddWithValue("@IDOper", IDOper)
            If CInt(cmd.ExecuteScalar()) = 0 And Not (Not IsDBNull(dt.Rows(0)("PrebaciMTKasa")) AndAlso CBool(dt.Rows(0)("PrebaciMTKasa"))) Then
                moj_msgbox(My.Resources.DJELATNIK_POSTOJI & vbCrLf & My.Resources.ALI_NEMA_OVLASTI_ZA_RAD_NA_OVO, My.Resources.PRIJAVA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Return 0
            End If

            myID = IDOper
            myName = "" & dt.Rows(0)("ImeOperatera")
            myUserName = "" & dt.Rows(0)("UserName")
            myUserAdmin = Not IsDBNull(dt.Rows(0)("AD")) AndAlso CBool(dt.Rows(0)("AD"))
            Return myID
        Catch ex As Exception
            moj_msgbox(My.Resources.Greška_LoginOK & vbCrLf & vbCrLf & ex.Message, My.Resources.PRIJAVA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' True when documents from the head office wait for this MT and till, by the same rules
    ''' frmPristigliPodaci lists them: unposted stock transfers, calculations, production
    ''' calculations and price-change records of this year, unread messages, a prepared price
    ''' list, and menu designs due by the open fiscal day. nova_konekcija asks on a connection of
    ''' its own (timer thread).
    ''' </summary>
    Public Function imaPristiglihPodataka(ByVal nova_konekcija As Boolean) As Boolean
        Dim upiti() As String = {
            "SELECT COUNT(*) FROM MedjusklG INNER JOIN MedjusklS ON MedjusklG.ID=MedjusklS.IDGlave WHERE Dopremno=@MT AND Ulaz=1 AND Zakljuceno=0 AND Godina=@Godina",
            "SELECT COUNT(*) FROM KalkulacijeG INNER JOIN KalkulacijeS ON KalkulacijeG.ID=KalkulacijeS.ID WHERE MT=@MT AND Zakljuceno=0 AND Godina=@Godina",
            "SELECT COUNT(*) FROM KalkulacijeProizvG INNER JOIN KalkulacijeProizvS ON KalkulacijeProizvG.ID=KalkulacijeProizvS.ID WHERE MT=@MT AND Zakljuceno=0 AND Godina=@Godina",
            "SELECT COUNT(*) FROM ZapisnikG INNER JOIN ZapisnikS ON ZapisnikG.ID=ZapisnikS.IDZapisnika WHERE MT=@MT AND RucnoKreiran=1 AND Zakljuceno=0 AND Godina=@Godina",
            "SELECT COUNT(*) FROM IPoruke WHERE MTPrima=@MT AND SmartCommStatus<>3 AND Godina=@Godina",
            "SELECT COUNT(*) FROM CjenikPriprema WHERE MT=@MT AND Kasa=@Kasa",
            "SELECT COUNT(*) FROM MenuDesignerPriprema WHERE MT=@MT AND (Kasa=@Kasa OR Kasa=0) AND Aktivirano=0 AND VrijediOd <= (SELECT Datum FROM Z WHERE MT=@MT AND Otvoreno=1)"}
        Dim conn As SqlConnection = myConnection
        Try
            If nova_konekcija Then
                conn = New SqlConnection(myConnection.ConnectionString & ";App=SmartPOSNewThread;")
                conn.Open()
            End If
            Dim cmd As New SqlCommand("", conn)
            If Not nova_konekcija Then cmd.Transaction = mTransaction
            cmd.Parameters.AddWithValue("@MT", CInt(Val(GetSetting(myEXEname, "Param", "MT", "0"))))
            cmd.Parameters.AddWithValue("@Kasa", CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
            cmd.Parameters.AddWithValue("@Godina", Date.Now.Year)
            For Each upit As String In upiti
                cmd.CommandText = upit
                If CInt(cmd.ExecuteScalar()) > 0 Then Return True
            Next
            Return False
        Catch ex As Exception
            Return False
        Finally
            If nova_konekcija Then conn.Close()
        End Try
    End Function

End Module
