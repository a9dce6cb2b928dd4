''' <summary>
''' Sends receipts and loads master data through IN2_connector.IN2_Class. Each public routine does
''' nothing unless the Drzava and FiskalnaBlagajna settings are both "1" and option 230 of group 1
''' is not "0". A new connector is built on each call from the open connection string and the IN2
''' setting, which defaults to a local POSNETWS URL. IN2_Racun sends one receipt and only logs the
''' outcome, IN2_Posalji_NeposlaneRN resends rows still marked SmartSRVStatus = 0 for this MT and
''' Kasa, and the master-data and closing routines let connector exceptions reach the caller.
''' </summary>
Module modIN2

    ''' <summary>
    ''' Guards IN2_Posalji_NeposlaneRN against re-entry: a second call made while a transfer is
    ''' running returns at once, and the Finally block clears the flag even when sending fails.
    ''' </summary>
    Private prijenos_RN_u_tijeku As Boolean = False

    Public Sub IN2_Racun(myidorg As Int64)
        If Not (GetSetting(myEXEname, "Param", "Drzava", "0") = "1" And GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1") Then Exit Sub
        If read_opt(1, 230) = "0" Then Exit Sub
        Try
            Dim mIn2 = New IN2_connector.IN2_Class(myConnection.ConnectionString, GetSetting(myEXEname, "Param", "IN2", "http://localhost:4321/POSNETWS"))
            mIn2.PosaljiRN(myMT, myKasa, myidorg)
            LogOut("IN2 - Poslani račun: " & myidorg.ToString)
        Catch ex As Exception
            ' The failure is logged and swallowed, so the caller cannot tell whether the receipt
            ' was sent.
            LogOut("IN2 - Neposlani račun: " & myidorg.ToString)
        End Try
    End Sub

    Public Sub IN2_Posalji_NeposlaneRN()
        If Not (GetSetting(myEXEname, "Param", "Drzava", "0") = "1" And GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1") Then Exit Sub
        If read_opt(1, 230) = "0" Then Exit Sub
        If prijenos_RN_u_tijeku = True Then Exit Sub
        prijenos_RN_u_tijeku = True
        Try
        LogOut("Prijenos u IN2 - Start")
        ' Collects unsent IDs from both RacuniG and MprGlava into a single ID column; UNION ALL
        ' keeps duplicates, and an exception inside the loop stops the remaining sends while
        ' Finally still resets the flag.
        Dim mCmdText As String = _
            "SELECT IDOrg ID FROM RacuniG WHERE SmartSRVStatus = 0 AND MT = " & myMT & _
            " AND Kasa = " & myKasa & _
            " UNION ALL SELECT ID ID FROM MprGlava WHERE SmartSRVStatus = 0 AND MT = " & myMT & _
            " AND Kasa = " & myKasa

        Dim mRn As DataTable = SelectResult(mCmdText, True)

        If mRn.Rows.Count > 0 Then
            LogOut("Prijenos u IN2 - Count: " & mRn.Rows.Count.ToString)
            Dim mIn2 = New IN2_connector.IN2_Class(myConnection.ConnectionString, GetSetting(myEXEname, "Param", "IN2", "http://localhost:4321/POSNETWS"))
            For i As Integer = 0 To mRn.Rows.Count - 1
                LogOut("Prijenos u IN2 - Saljem rn: " & mRn.Rows(i).Item("ID").ToString)
                mIn2.PosaljiRN(myMT, myKasa, mRn.Rows(i).Item("ID").ToString)
            Next
        End If
        LogOut("Prijenos u IN2 - End ")
        Finally
            prijenos_RN_u_tijeku = False
        End Try
    End Sub
    Public Sub IN2_Ucitaj_Maticne_Podatke(Optional ByRef IN2_Timer As Timer = Nothing)

        If Not (GetSetting(myEXEname, "Param", "Drzava", "0") = "1" And GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1") Then Exit Sub
        If read_opt(1, 230) = "0" Then Exit Sub
        ' The optional timer is enabled before loading, so it runs even if a later connector call
        ' throws. Operators, articles and the price list load in that order, and the message
        ' appears only after all three succeed.
        If Not IsNothing(IN2_Timer) Then IN2_Timer.Enabled = True
        Dim mIn2 = New IN2_connector.IN2_Class(myConnection.ConnectionString, GetSetting(myEXEname, "Param", "IN2", "http://localhost:4321/POSNETWS"))
        mIn2.DohvatiOperatere()
        mIn2.UcitajArtikle()
        mIn2.UcitajCjenik(myMT, myKasa)
        moj_msgbox("Podaci učitani !", "IN2", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Public Sub IN2_ZakljuciBlagajnu(brojZakljucka As Integer)
        If Not (GetSetting(myEXEname, "Param", "Drzava", "0") = "1" And GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1") Then Exit Sub
        If read_opt(1, 230) = "0" Then Exit Sub

        Dim mIn2 = New IN2_connector.IN2_Class(myConnection.ConnectionString, GetSetting(myEXEname, "Param", "IN2", "http://localhost:4321/POSNETWS"))
        mIn2.ZakljuciBlagajnu(brojZakljucka)

    End Sub


End Module
