' Helpers for the point-of-sale module. They start a stopped Windows service, show DevExpress
' message boxes and a wait form, and run a one-time VAT correction from 13% to 25%. They also
' store the cash float and pass it to a fiscal printer, and check that a bill's item total matches
' its payments. The 13%-to-25% correction, the cash float and the bill check all use the shared
' connection and transaction (myConnection, mTransaction), and most steps read their switches from
' the registry through GetSetting under the "Param" section.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports Ionic.Zip
Imports SmartFiskalSLO
Imports QRCoder
Imports SmartPOS.SmartSRV
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Reflection
Imports System.ServiceModel
Imports System.ServiceProcess
Imports DevExpress.PivotGrid
Imports System.Xml.Linq

Partial Module modPCKasa

    ''' <summary>
    ''' Goes through every installed service and starts the one named SmartServisWin only when it is
    ''' stopped, so a running or paused service is left alone. ServiceController.Start returns
    ''' without waiting for the service to reach Running. Any exception is swallowed, so the caller
    ''' gets no sign of failure.
    ''' </summary>
    Sub check_smartservis()
        Try
            Dim s() As ServiceController
            Dim sc As ServiceController
            s = ServiceController.GetServices
            For Each sc In s
                If sc.ServiceName = "SmartServisWin" And sc.Status = ServiceControllerStatus.Stopped Then
                    sc.Start()
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Public Function moj_msgbox(ByVal tekst As String, Optional caption As String = "Msgbox", Optional buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional icon As MessageBoxIcon = MessageBoxIcon.None, Optional defaultbutton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1) As MsgBoxResult

        ' XtraMessageBox.Show returns a DialogResult, and it is returned as MsgBoxResult. This
        ' works because both enums use the same numbers, so callers can compare the result with
        ' MsgBoxResult.No, as the VAT routine does.
        moj_msgbox = XtraMessageBox.Show(tekst, caption, buttons, icon, defaultbutton)

    End Function

    ''' <summary>
    ''' Call with no arguments (or kraj False) to show the wait form, and call again with kraj True
    ''' to close it. An empty naslov or opis keeps the form's own default text.
    ''' </summary>
    Public Sub poruka_radim(Optional kraj As Boolean = False, Optional ByVal naslov As String = "", Optional ByVal opis As String = "")
        If kraj Then
            DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
        Else
            DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(pnl_radim, GetType(pnl_radim), True, True, False)
            ' SplashScreenManager.Default is set by the ShowForm call just above, so the caption
            ' can only be changed after the form is shown.
            If naslov <> "" Then DevExpress.XtraSplashScreen.SplashScreenManager.Default.SetWaitFormCaption(naslov)
            If opis <> "" Then DevExpress.XtraSplashScreen.SplashScreenManager.Default.SetWaitFormDescription(opis)
            ' Pumps the message queue so the wait form can paint before the caller starts its
            ' blocking work.
            Application.DoEvents()
        End If
    End Sub

    Public Sub provjeriPDV25_01_01_2017()

        'kako u banji ne znamo kada je loše instaliran zaporni PDV iz 2016., ova rutina se sada pokreće svaki puta kada se provjerava baza!!!!!
        'radi se o tome da je napravljen skript u kojem nije postavljena stopa 25% za sve artikle koji su imali 13%
        'dakle ovu grešku je otklonio naš programer, a nije to napravio lokalni.

        If GetSetting(myEXEname, "Param", "Drzava", "0") <> "0" Then Exit Sub 'ovo će važiti samo za BiH

        'nađi sva polja na artiklima koji imaju stopu PDV = 13 i publiciraj to korisniku, a ako nema takvih slobodno započni sa radom

        Dim dt_porez_13, dt_porez_25 As DataTable
        ' Looks only at articles with Vrsta other than 1 whose main tax (Porez) points to a 13%
        ' rate. If there are none, the whole routine does nothing.
        dt_porez_13 = SelectResult("select PoreziPDV.ID from Artikli inner join PoreziPDV on artikli.Porez = porezipdv.ID where artikli.vrsta <> 1 and porezipdv.Stopa = 13", False, Nothing)
        If dt_porez_13.Rows.Count > 0 Then
            If moj_msgbox("POREZNA STOPA PRODAJNIH ARTIKALA KOJI SU IMALI STOPU 13% PROMIJENIT ĆE SE U STOPU 25 %" + vbLf + vbLf + "Želite li promijeniti porezne stope ?", "O P R E Z ! ! ! ", MessageBoxButtons.YesNo, icon:=MessageBoxIcon.Warning, defaultbutton:=MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
                Dim pom_string As String
                Do
                    ' If the user refuses the change, there is no way out except typing the exact
                    ' phrase, case and accents included. Any other text, including cancelling,
                    ' asks again.
                    pom_string = InputBox("Upišite 'NE ŽELIM PROMJENU' ako ste sigurni da ne želite promjenu porezne stope", "OPREZ !!!")
                Loop While pom_string <> "NE ŽELIM PROMJENU"
                Exit Sub
            End If

            ' The command joins the shared transaction, so both UPDATEs succeed or fail with
            ' whatever mTransaction covers.
            Dim myqueryP As New SqlClient.SqlCommand("", myConnection, mTransaction)

            dt_porez_25 = SelectResult("select ID from PoreziPDV where Stopa=25", False, Nothing)
            ' Without a 25% rate there is no target ID. The message is shown and End shuts down
            ' the whole application.
            If dt_porez_25.Rows.Count = 0 Then
                moj_msgbox("NIJE DEFINIRANA POREZNA STOPA OD 25%" + vbLf + vbLf + "U MATIČNIM PODACIMA PRVO MORATE DEFINIRATI POREZNU STOPU 25%!" + vbLf + "Kasa će se ugasiti", "GREŠKA", MessageBoxButtons.OK, icon:=MessageBoxIcon.Error, defaultbutton:=MessageBoxDefaultButton.Button1)
                End
                Exit Sub
            End If
            Try
                myqueryP.Parameters.Clear()
                ' Only the first row of each lookup is used. For example, if rate IDs 3 (13%) and
                ' 7 (25%) are found, every article with Porez 3 or Porez2 3 becomes 7.
                myqueryP.Parameters.AddWithValue("@NoviPorez", dt_porez_25.Rows(0)("ID"))
                myqueryP.Parameters.AddWithValue("@StariPorez", dt_porez_13.Rows(0)("ID"))
                ' Each tax column is set separately. The second statement changes Porez2 only
                ' where Porez2 held the old rate.
                myqueryP.CommandText = "UPDATE ARTIKLI Set Porez=@NoviPorez where Vrsta <> 1 and Porez=@StariPorez"
                myqueryP.ExecuteNonQuery()
                myqueryP.CommandText = "UPDATE ARTIKLI Set Porez2=@NoviPorez where Vrsta <> 1 and Porez2=@StariPorez"
                myqueryP.ExecuteNonQuery()

                ' This re-check leaves out the Vrsta filter, so it also finds Vrsta 1 articles,
                ' which the updates skipped on purpose. That is why the message says some items
                ' still carry 13%.
                dt_porez_13 = SelectResult("select PoreziPDV.ID from Artikli inner join PoreziPDV on artikli.Porez = porezipdv.ID where porezipdv.Stopa = 13", False, Nothing)
                If dt_porez_13.Rows.Count > 0 Then
                    moj_msgbox("U BAZI JOŠ POSTOJE ODREĐENE USLUGE S POREZNOM STOPOM 13% !!!. " + vbLf + "OSTALI ARTIKLI SU USPJEŠNO AŽURIRANI" + vbLf + vbLf + "PRIJE RADA, PROVJERITE PODATKE !!!", "PROMJENA PDV NA 25%", MessageBoxButtons.OK, icon:=MessageBoxIcon.Error, defaultbutton:=MessageBoxDefaultButton.Button1)
                Else
                    moj_msgbox("POREZNE STOPE USPJEŠNO PROMJENJENE !!!", "PROMJENA PDV NA 25%", MessageBoxButtons.OK, icon:=MessageBoxIcon.Error, defaultbutton:=MessageBoxDefaultButton.Button1)
                End If
            Catch ex As Exception
                ' Any database error during the update is reported and the application ends with
                ' End, so work does not go on with a half-changed tax setup.
                moj_msgbox("GREŠKA PRI PROMJENE POREZNE STOPE !!!" + vbLf + vbLf + ex.Message, "GREŠKA !!!", MessageBoxButtons.OK, icon:=MessageBoxIcon.Error, defaultbutton:=MessageBoxDefaultButton.Button1)
                End
            End Try

        End If

    End Sub

    Public Sub polog_blagajne(ByVal iznos As Decimal)
        Dim query As String
        ' CommandTimeout 0 lets the command wait with no time limit.
        Dim myqueryP As New SqlClient.SqlCommand("", myConnection, mTransaction)
        myqueryP.CommandTimeout = 0

        query = ""

        Try
            ' Delete-then-insert keeps a single float row per MT/Kasa pair, and the new amount
            ' replaces the old one. For example, a stored 100 followed by a call with 250 leaves
            ' 250, not 350.
            query = "DELETE FROM Polog where MT=@MT and Kasa=@Kasa"
            myqueryP.Parameters.Clear()
            myqueryP.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
            myqueryP.Parameters.AddWithValue("@Kasa", GetSetting(myEXEname, "Param", "BrKase", "0"))
            myqueryP.CommandText = query
            myqueryP.ExecuteNonQuery()

            query = "INSERT INTO Polog (MT,Kasa,Polog) Values(@MT,@Kasa,@Polog)"
            myqueryP.Parameters.Clear()
            myqueryP.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
            myqueryP.Parameters.AddWithValue("@Kasa", GetSetting(myEXEname, "Param", "BrKase", "0"))
            myqueryP.Parameters.AddWithValue("@Polog", iznos)
            myqueryP.CommandText = query
            myqueryP.ExecuteNonQuery()
        Catch ex As Exception
            ' A database failure only shows a message. The fiscal step below still runs with the
            ' same amount.
            moj_msgbox((My.Resources.GREŠKA_PRI_SPREMANJU_POLOGA + vbNewLine + vbNewLine + ex.Message), My.Resources.POLOG, MessageBoxButtons.OK, icon:=MessageBoxIcon.Error, defaultbutton:=MessageBoxDefaultButton.Button1)
        End Try

        ' The float goes to a fiscal printer only on a fiscal register while KasaPrebacena is
        ' False. Only printer types 4, 6 and 7 have a handler, and any other value sends nothing.
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And KasaPrebacena = False Then
            If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Then
                FiskalniPolog_4(iznos)
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then
                FiskalniPolog_6(iznos)
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "7" Then
                FiskalniPolog_7(iznos)
            End If

        End If
    End Sub

    Public Function provjeri_iznose_racuna(ByVal id_racuna As Long) As Boolean
        Dim dt_provjera As DataTable
        ' The inner UNION ALL gives one item-total row and one payment row, and the outer sums
        ' merge them into a single row. ISNULL turns a missing side into 0. For example, an item
        ' with quantity 2, price 10, 10% item discount and 5% bill discount gives 2*10*0.9*0.95 =
        ' 17.1.
        dt_provjera = SelectResult("select isnull(sum(stavke),0) st, isnull(sum(placanja),0) pl from (select sum(racuniS.kolicina*racunis.mpc * (1 - racunis.popust /100) * (1-RacuniG.popust/100)) stavke, 0 placanja from racunig inner join racunis on racunig.ID = racunis.ID where racunig.id = " & id_racuna & " union all select 0 stavke,sum (racuniP.iznos) placanja from racunig inner join racunip on racunig.ID = racunip.ID where racunig.id= " & id_racuna & ") x", False, Nothing)
        ' The amounts are compared exactly. Payments of 17.10 pass, but 17.09 returns False. A
        ' bill with no items and no payments gives 0 = 0 and passes.
        If dt_provjera.Rows(0)("pl") <> dt_provjera.Rows(0)("st") Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Holds one printer's settings: control sequences stored as Object arrays (drawer, bold, cut,
    ''' slip, logo, init and others), characters per line for roll and slip, feed counts, and
    ''' header/footer switches.
    ''' </summary>
    Public Structure ESC_Sekvence
        Dim ID As Integer
        Dim ESCLadica() As Object
        Dim ESCBold() As Object
        Dim ESCUnBold() As Object
        Dim ESCNož() As Object
        Dim ESCslip() As Object
        Dim ESCLogo() As Object
        Dim ESCkontrolna() As Object
        Dim Feed As Integer
        Dim ZnakovaUredu As Integer
        Dim ZnakovaUReduSlip As Integer
        Dim Naziv As String
        Dim PrintajHeader As Boolean
        Dim PrintajFooter As Boolean
        Dim FeedSlipHeader As Integer
        Dim FeedSlipHeader_AddExtraRowsOn_n_Page As Integer
        Dim ESCSlipKrajPapira() As Object
        Dim SlipBrojRedova As Integer
        Dim ESC_init() As Object
    End Structure

End Module
