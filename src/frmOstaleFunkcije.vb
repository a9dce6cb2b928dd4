' Acts as a menu form from which a logged-in operator reaches other screens and runs cash-register
' settlements. Most handlers first ask DozvolaOK whether the user in myID may use the function. On
' success they show another form through its default instance and then close this one; Escape
' returns to frmLoginUGO. Load decides which buttons and F-key labels appear from GetSetting
' values under myEXEname/"Param" and from permission checks, and stores choices in button Tags
' that the click handlers read later. The settlement handlers read MT, BrKase, FiskalnaBlagajna
' and FiskalniPrinter again on every use to pick a fiscal-printer routine, A4 printing or
' ObracunKase, then record the run through Spremi_Z_Log or LOG.
Imports System.Data.SqlClient
Imports SmartPOS.Dozvole

''' <summary>
''' Handlers read shared values such as myID, myName, myEXEname, myConnection, mTransaction and
''' KasaPrebacena. They pass data to other forms by setting controls on those forms' default
''' instances before calling Show.
''' </summary>
Public Class frmOstaleFunkcije

    ''' <summary>
    ''' postavi_boje(Me) runs after InitializeComponent, so the form's controls already exist when
    ''' the form is handed over.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        postavi_boje(Me)
    End Sub

#Region "Ostale funkcije"
    ''' <summary>
    ''' Escape in frmOstaleFunkcije_KeyDown also lands here. Both paths leave this menu by showing
    ''' frmLoginUGO first and then closing this form.
    ''' </summary>
    Private Sub btnKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKraj.Click
        frmLoginUGO.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' This is the pattern most handlers below follow: DozvolaOK(permission, myID) gates the
    ''' function, and a False result returns without opening anything. On success the target form is
    ''' shown before this form is closed.
    ''' </summary>
    Private Sub btnBrzeTipke_Click(sender As Object, e As EventArgs) Handles btnBrzeTipke.Click
        If Not DozvolaOK(Sifrarnici.Brze_tipke, myID) Then Exit Sub

        frmBrzeTipke_1024.Show()
        Me.Close()
    End Sub

    Private Sub btnFavoriti_Click_1(sender As Object, e As EventArgs) Handles btnFavoriti.Click
        If Not DozvolaOK(Sifrarnici.Favoriti, myID) Then Exit Sub

        frmFavoriti_1024.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Entering setup needs the Administrator permission. The push_poruka notice carries
    ''' myUserName. The LOG entry uses MT and BrKase from the settings, each converted with CInt
    ''' with "0" as the default, and is written only after frmSetup has been shown.
    ''' </summary>
    Private Sub btnSetup_Click(sender As Object, e As EventArgs) Handles btnSetup.Click
        If Not DozvolaOK(Dozvole.Administrator, myID) Then
            Exit Sub
        End If

        push_poruka(_smart_mobile_id, "Ulazak u setup !!! <BR>(" & myUserName & ")")
        frmSetup.Show()
        LOG(CInt(GetSetting(myEXEname, "Param", "MT", "0")), _
            CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), My.Resources.ULAZAK_U_SETUP)
        Me.Close()
    End Sub

    Private Sub btnMojiRacuni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMojiRacuni.Click
        If Not DozvolaOK(Dozvole.Moji_racuni, myID) Then Exit Sub

        frmMojiRacuni_1024.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Without the permission, a user still gets frmPregledPrometaPoPlacanjima when
    ''' BezIspisaFinancijaKonobara is "1"; otherwise the click does nothing. With the permission,
    ''' exactly one route is chosen from the settings: a fiscal-printer routine called with "2", A4
    ''' printing, or ObracunKase. The LOG entry is written after that route.
    ''' </summary>
    Private Sub btnMedjuObracun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMedjuObracun.Click
        If Not DozvolaOK(Dozvole.Medjuobracun_POS_PC_Kasa, myID) Then
            If GetSetting(myEXEname, "Param", "BezIspisaFinancijaKonobara", "0") = "1" Then
                frmPregledPrometaPoPlacanjima.Show()
                Me.Close()
            End If
            Exit Sub
        End If
        push_poruka(_smart_mobile_id, "Napravljen međuobračun blagajne <BR>(" & myUserName & ")")
        ' poruka_radim(False) plus DoEvents lets the busy message paint before the long print.
        ' poruka_radim(True) clears it at the end, and also before an error message is shown.
        poruka_radim(False)
        ' Only the work from here down is covered by the Catch. The permission check and
        ' push_poruka above run outside it.
        Try
        My.Application.DoEvents()
        ' VB's And evaluates both sides, and the fiscal branch is taken only when FiskalnaBlagajna
        ' is "1" and KasaPrebacena is False. Each ElseIf below reads FiskalniPrinter from the
        ' settings again. A value not listed, for example "5", prints nothing in this branch, yet
        ' the LOG calls after it still run.
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then
            If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then
                FiskalniIspisObracun_0("2")
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then
                FiskalniIspisObracun_1("2")
                ' Printer types "1" and "2" ask after the main printout whether to print the item
                ' list as well. Yes is the default button.
                If moj_msgbox(My.Resources.ŽELITE_LI_ISPISATI_POPIS_PRODA, My.Resources.X_IZVJEŠTAJ, MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                    FiskalniIspisArtikli_1()
                End If
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then
                FiskalniIspisObracun_2("2")
                If moj_msgbox(My.Resources.ŽELITE_LI_ISPISATI_POPIS_PRODA, My.Resources.X_IZVJEŠTAJ, MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                    FiskalniIspisArtikli_2()
                End If
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                ' Type "3" asks two independent questions. Yes to the first runs ObracunKase on
                ' the ordinary printer and records Spremi_Z_Log with last argument 1. Yes to the
                ' second prints on the fiscal printer and may add the item list. Answering No to
                ' both prints nothing, but the LOG entry below is still written.
                If moj_msgbox(My.Resources.ŽELITE_LI_ISPIS_NA_OBIČNI_PRIN, My.Resources.MEĐUOBRAČUN_x, MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                    ObracunKase(CDbl(GetSetting(myEXEname, "Param", "MT", "0")), CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")), _
                                0, "01011000", "01011000", False, 0, False)
                    Spremi_Z_Log(Year(ZBO_Datum(CDbl(GetSetting(myEXEname, "Param", "MT", "0")))), CDbl(GetSetting(myEXEname, "Param", "MT", "0")), CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")), 0, 1)
                End If
                If moj_msgbox(My.Resources.ŽELITE_LI_ISPIS_NA_FISKALNI_PR, My.Resources.MEĐUOBRAČUN_x, MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                    FiskalniIspisObracun_3("2")
                    If moj_msgbox(My.Resources.ŽELITE_LI_ISPISATI_POPIS_PRODA, My.Resources.X_IZVJEŠTAJ, MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                        FiskalniIspisArtikli_3()
                    End If
                End If
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Then
                FiskalniIspisObracun_4("2")
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then
                FiskalniIspisObracun_6("2")
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "7" Then
                FiskalniIspisObracun_7("2")
            End If
        Else
            ' Outside the fiscal branch, IspisRacunaA4 "1" prints the settlement on A4, with
            ' DatumZBO passed as both start and end date. With Prepaid "1" the same printout is
            ' made a second time for the register in BrKaseInt.
            If GetSetting(myEXEname, "Param", "IspisRacunaA4", "0") = "1" Then
                IspisObracunaA4(CDbl(GetSetting(myEXEname, "Param", "MT", "0")), CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), 1, DatumZBO, DatumZBO)
                If GetSetting(myEXEname, "Param", "Prepaid", "0") = "1" Then
                    IspisObracunaA4(CDbl(GetSetting(myEXEname, "Param", "MT", "0")), CInt(GetSetting(myEXEname, "Param", "BrKaseInt", "0")), 1, DatumZBO, DatumZBO)
                End If
            Else

                ' This is the default route: ObracunKase for MT and BrKase, then Spremi_Z_Log with
                ' last argument 1 for the year of ZBO_Datum(MT). With Prepaid "1", ObracunKase
                ' runs again for BrKaseInt, but no second Spremi_Z_Log is written for it.
                ObracunKase(CDbl(GetSetting(myEXEname, "Param", "MT", "0")), CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")), _
                            0, "01011000", "01011000", False, 0, False)
                Spremi_Z_Log(Year(ZBO_Datum(CDbl(GetSetting(myEXEname, "Param", "MT", "0")))), CDbl(GetSetting(myEXEname, "Param", "MT", "0")), CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")), 0, 1)
                If GetSetting(myEXEname, "Param", "Prepaid", "0") = "1" Then
                    ObracunKase(CDbl(GetSetting(myEXEname, "Param", "MT", "0")), CDbl(GetSetting(myEXEname, "Param", "BrKaseInt", "0")), _
                                0, "01011000", "01011000", False, 0, False)
                End If
            End If
        End If
        ' This entry is written by every route that gets here without an exception, including
        ' printer types that printed nothing. With Prepaid "1" a second entry is logged for
        ' BrKaseInt.
        LOG(CInt(GetSetting(myEXEname, "Param", "MT", "0")), _
            CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), My.Resources.MEĐUOBRAČUN_X_SmartPOS_UGO)

        If GetSetting(myEXEname, "Param", "Prepaid", "0") = "1" Then
            LOG(CInt(GetSetting(myEXEname, "Param", "MT", "0")), _
                CInt(GetSetting(myEXEname, "Param", "BrKaseInt", "0")), My.Resources.MEĐUOBRAČUN_X_SmartPOS_UGO)
        End If
        poruka_radim(True)
        Catch ex As Exception
            poruka_radim(True)
            moj_msgbox(ex.Message, My.Resources.MEĐUOBRAČUN_x, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' The check for frmNeposlaniFiskalniRacuni runs before DozvolaOK, so it happens for whoever
    ''' presses the button. It applies only when myFiskalizirano is True and
    ''' _prvi_nefiskalizirani_racun is any date other than 1 Jan 2000. The dialog is modal, so
    ''' Z_Obračun waits until it is closed.
    ''' </summary>
    Private Sub btnObracunBlagajne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnObracunBlagajne.Click
        If myFiskalizirano Then
            If _prvi_nefiskalizirani_racun <> #01/01/2000# Then
                ' With ProvjeravajDostupnostInterneta "1", the dialog opens only when
                ' HaveInternetConnection returns True. Otherwise a warning is shown, and the
                ' settlement below still goes ahead once the permission check passes.
                If GetSetting(myEXEname, "Param", "ProvjeravajDostupnostInterneta", "0") = "1" Then
                    If HaveInternetConnection() Then
                        frmNeposlaniFiskalniRacuni.ShowDialog()
                    Else

                        moj_msgbox(My.Resources.POSTOJE_NE_POSLANI_RAČUNI_U_PO,
                                   My.Resources.PAŽNJA,
                                   MessageBoxButtons.OK,
                                   MessageBoxIcon.Warning,
                                   MessageBoxDefaultButton.Button1)
                    End If
                Else
                    frmNeposlaniFiskalniRacuni.ShowDialog()
                End If

            End If
        End If

        If Not DozvolaOK(Zatvaranje_blagajnika_ZBO, myID) Then
            Exit Sub
        End If

        ' The export and the LOG below run only if Z_Obračun(False) returns without throwing.
        Z_Obračun(False)

        If GetSetting(myEXEname, "Param", "Export_SteadyServ", "0") = "1" Then

            Dim dtZ As DataTable = Nothing
            Dim intZ As Integer

            ' The export needs the highest Z for this MT, this register and the year of DatumZBO.
            ' MAX over no matching rows gives one row holding NULL, hence the IsDBNull check that
            ' turns it into 0. For example, Z values 3, 4 and 7 give intZ = 7, and a year with no
            ' rows gives 0.
            dtZ = SelectResult("SELECT MAX(Z) AS Max FROM MprGlava " & _
                                 " WHERE MT = " & CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & _
                                 " AND Kasa = " & CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")) & _
                                   " and godina=" & Year(DatumZBO))

            If IsDBNull(dtZ.Rows(0)("Max")) Then
                intZ = 0
            Else
                intZ = CInt(dtZ.Rows(0)("Max"))
            End If

            ' csv_za_steadyserv receives MT, BrKase and that Z value, and it is called only when
            ' Export_SteadyServ is "1".
            csv_za_steadyserv(CInt(GetSetting(myEXEname, "Param", "MT", "0")), _
                               CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), intZ)



        End If

        ' This LOG entry is written whether or not the export ran.
        LOG(CInt(GetSetting(myEXEname, "Param", "MT", "0")), _
         CInt(GetSetting(myEXEname, "Param", "BrKase", "0")), My.Resources.KONAČNI_OBRAČUN_Z_SmartPOS_UGO)
    End Sub

    ''' <summary>
    ''' There are two output paths. With RacuniRAWIspis "0" the work goes to
    ''' IspisiObavijestKrivaStopaURacunimaWIN. Otherwise (the default is "1") the whole notice is
    ''' assembled as one string and handed to POSIspis in a single call at the end.
    ''' </summary>
    Private Sub IspisiObavijestKrivaStopaURacunima()
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            IspisiObavijestKrivaStopaURacunimaWIN()
            Exit Sub
        End If

        Dim strIspis As String = ""

        ' Calls to POSIspis with True have their returned text appended to strIspis. Only the last
        ' call, with False, receives the finished text.
        strIspis += POSIspis(ZaglavljeFirme(), True)

        Try

            ' The header lines give the register number from BrKase, the current time in
            ' dd.MM.yyyy HH:mm:ss format, and myName. Each line ends with vbLf.
            strIspis += My.Resources.Kasa0 & GetSetting(myEXEname, "Param", "BrKase", "0").ToString & vbLf

            strIspis += My.Resources.Datum_ispisa & Strings.Format(Now, "dd.MM.yyyy HH:mm:ss") & vbLf

            strIspis += My.Resources.Ispisao & myName & vbLf

            ' This builds a separator row of "=" as wide as the printer line: ZnakovaUredu = 32
            ' appends 32 characters. With 0 the loop body never runs, and only the blank lines
            ' follow.
            For iCnt As Integer = 1 To myPrinter.ZnakovaUredu
                strIspis &= "="
            Next
            strIspis &= vbLf & vbLf

            strIspis += POS_Sredina(My.Resources._VAŽNO_UPOZORENJE, False, myPrinter.ZnakovaUredu) & vbLf

            For iCnt As Integer = 1 To myPrinter.ZnakovaUredu
                strIspis &= "="
            Next
            strIspis &= vbLf & vbLf

            ' strIspis is the first element, so the header built above stays in front of the
            ' message. Each of the six message parts is followed by vbNewLine. String.Concat joins
            ' all thirteen elements into the new strIspis.
            Dim strTekst() As String = {strIspis,
                                        My.Resources.PRIMJEĆENI_SU_RAČUNI_S_KRIVOM_0,
                                        vbNewLine,
                                        My.Resources.POREZA_NAKON_POTVRDE_OTVORIT_Ć,
                                        vbNewLine,
                                        My.Resources.PRIKAZ_SVIH_RAČUNA_NA_KOJIMA,
                                        vbNewLine,
                                        My.Resources.JE_STOPA_POREZA_KRIVA,
                                        vbNewLine,
                                        My.Resources.PRITISKOM_NA_ZELENU_TIPKU,
                                        vbNewLine,
                                        My.Resources.ZAPOČNITE_KREIRANJE_ISPRAVNIH_,
                                        vbNewLine}

            strIspis = String.Concat(strTekst)
            ' The Trailer(True) and KrajIspisa text are appended last. The printed order is
            ' header, warning block, message, trailer, end.
            strIspis += POSIspis(Trailer(True), True)
            strIspis += POSIspis(KrajIspisa(), True)
            POSIspis(strIspis, False)
        Catch ex As Exception
            ' Any exception from building or printing is shown as the GREŠKA_PRI_ISPISU text plus
            ' the exception message, and nothing is retried.
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU &
                       vbNewLine & ex.Message,
                       My.Resources.OBAVIJEST_O_PROMJENI_POREZNE_S,
                       MessageBoxButtons.OK,
                       MessageBoxIcon.Error,
                       MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' This runs only when Drzava is "0"; any other value returns before anything is printed.
    ''' Output goes line by line through p.Print, and the job finishes with p.EndDoc.
    ''' </summary>
    Private Sub IspisiObavijestKrivaStopaURacunimaWIN()
        If GetSetting(myEXEname, "Param", "Drzava", "0") <> "0" Then Exit Sub
        Dim strIspis As String = ""

        strIspis += POSIspis(ZaglavljeFirme(), True)

        ' Inside this Try the header lines go out through p.Print. BrKase is padded to five
        ' characters, so "3" prints as "3" followed by four spaces.
        Try


            'Napomena:
            'Pazite na broj znakova-ovisi o vrsti papira!!!

            p.Print(My.Resources.Kasa & GetSetting(myEXEname, "Param", "BrKase", "0").PadRight(5))

            p.Print(My.Resources.Datum_ispisa0 & Strings.Format(Now, "dd.MM.yyyy HH:mm:ss"))

            p.Print(My.Resources.Ispisao & myName)

            ' POSCrtaWIN(True) is called on both sides of the warning heading.
            POSCrtaWIN(True)

            strIspis += POS_Sredina(My.Resources._VAŽNO_UPOZORENJE, False, myPrinter.ZnakovaUredu) & vbLf

            POSCrtaWIN(True)
            Dim strObavijest As String = ""
            ' The message uses the same six resource strings as the other routine, joined with
            ' vbNewLine, and is sent in one p.Print call.
            strObavijest = My.Resources.PRIMJEĆENI_SU_RAČUNI_S_KRIVOM_0 &
                           vbNewLine &
                           My.Resources.POREZA_NAKON_POTVRDE_OTVORIT_Ć &
                           vbNewLine &
                           My.Resources.PRIKAZ_SVIH_RAČUNA_NA_KOJIMA &
                           vbNewLine &
                           My.Resources.JE_STOPA_POREZA_KRIVA &
                           vbNewLine &
                           My.Resources.PRITISKOM_NA_ZELENU_TIPKU &
                           vbNewLine &
                           My.Resources.ZAPOČNITE_KREIRANJE_ISPRAVNIH_ &
                           vbNewLine


            p.Print(strObavijest)

            strIspis += POSIspis(Trailer(False), True)
            strIspis += POSIspis(KrajIspisa(), True)
            p.EndDoc()
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_ISPISU &
                       vbNewLine &
                       ex.Message,
                       My.Resources.OBAVIJEST_O_PROMJENI_POREZNE_S,
                       MessageBoxButtons.OK,
                       MessageBoxIcon.Error,
                       MessageBoxDefaultButton.Button1)
        End Try

    End Sub


    Private Sub btnOtkljucajKonobara_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOtkljucajKonobara.Click
        If Not DozvolaOK(Dozvole.Otkljucavanje_blagajnika, myID) Then Exit Sub

        frmOtkljucavanjeKonobara_1024.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Without the permission, the same fallback as in the interim settlement applies. With it,
    ''' UnosNovcanika "1" hands over to frmObracunBlagajnika. Otherwise the user must confirm (No is
    ''' the default button). The code then prints or runs ObracunKase, and afterwards marks this
    ''' user's receipts as closed.
    ''' </summary>
    Private Sub btnObracunKonobara_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnObracunKonobara.Click
        Dim oCmd As SqlCommand

        If Not DozvolaOK(Dozvole.Obracun_blagajnika, myID) Then
            If GetSetting(myEXEname, "Param", "BezIspisaFinancijaKonobara", "0") = "1" Then
                frmPregledPrometaPoPlacanjima.Show()
                Me.Close()
            End If
            Exit Sub
        End If
        If GetSetting(myEXEname, "Param", "UnosNovcanika", "0") = "1" Then
            frmObracunBlagajnika.lblA.Text = "0" 'u cent ide samo predana gotovina umanjena za povrat
            frmObracunBlagajnika.Show()
            Me.Close()
        Else
            If moj_msgbox(My.Resources.Jeste_li_sigurni, _
                          My.Resources.Obračun_blagajnika, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then
                Exit Sub
            End If

            ' The command is bound to the shared myConnection and mTransaction, so the UPDATE
            ' below takes part in whatever transaction is current.
            oCmd = New SqlClient.SqlCommand("", myConnection, mTransaction)

            Try
                ' Only printer types "0" to "3" have an operator routine. Other FiskalniPrinter
                ' values print nothing here but still reach the UPDATE.
                If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" _
                    And Not KasaPrebacena Then

                    If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then
                        FiskalniIspisObracunOperatera_0()
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then
                        FiskalniIspisObracunOperatera_1()
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then
                        FiskalniIspisObracunOperatera_2()
                    ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                        FiskalniIspisObracunOperatera_3()
                    End If
                Else

                    ' The sixth argument is True here, while the interim settlement passes False;
                    ' the other arguments are the same.
                    ObracunKase(CDbl(GetSetting(myEXEname, "Param", "MT", "0")), CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")), _
                                0, "01011000", "01011000", True, 0, False)

                End If


                ' Printing and the UPDATE share one Try, so an exception while printing skips the
                ' UPDATE, the Poruka and Spremi_Z_Log. myID is written into the SQL text, while MT
                ' and Kasa are passed as parameters taken from the settings strings.
                oCmd.CommandText = "Update RacuniG set KonobarZakljucen = 1 where Konobar=" & myID & " and MT=@MT" & _
                            " and Kasa=@Kasa"
                oCmd.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
                oCmd.Parameters.AddWithValue("@Kasa", GetSetting(myEXEname, "Param", "BrKase", "0"))
                ' Every RacuniG row for this operator, MT and register gets KonobarZakljucen = 1,
                ' including rows that already had it.
                oCmd.ExecuteNonQuery()
                Poruka(My.Resources.BLAGAJNIK0 & myName & My.Resources._ZAKLJUČEN)

                ' The last argument here is 3, where the interim settlement passes 1 and the shift
                ' settlement 2.
                Spremi_Z_Log(Year(ZBO_Datum(CDbl(GetSetting(myEXEname, "Param", "MT", "0")))), CDbl(GetSetting(myEXEname, "Param", "MT", "0")), CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")), 0, 3)

            Catch ex As Exception
                oCmd = Nothing
                moj_msgbox(ex.Message, My.Resources.Zaključenje_blagajnika, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

        End If

    End Sub

    Private Sub btnOtvoreniStolovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOtvoreniStolovi.Click
        If Not DozvolaOK(Dozvole.Otvoreni_stolovi, myID) Then Exit Sub

        frmOtvoreniStolovi_1024.Show()
        Me.Close()
    End Sub

    Private Sub btnKontrolnaTraka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKontrolnaTraka.Click
        If Not DozvolaOK(Dozvole.Kontrolna_traka, myID) Then Exit Sub

        frmKontrolnaTraka.lblTrgovina.Text = "0" 'u cent ide samo konobar
        frmKontrolnaTraka.Show()
        Me.Close()
    End Sub


    Private Sub btnPeriodicniObracun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPeriodicniObracun.Click
        If Not DozvolaOK(Dozvole.Periodicni_obracun_POS_PC_Kasa, myID) Then Exit Sub

        frmPeriodicniObracun.lblTrgovina.Text = "0" 'u cent ide samo konobar
        frmPeriodicniObracun.Show()
        Me.Close()
    End Sub

    Private Sub btnTipkePlacanja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTipkePlacanja.Click
        If Not DozvolaOK(Dozvole.Tipke_placanja, myID) Then Exit Sub

        frmDefiniranjePlacanja_1024.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keys call the click handlers directly, so a key works even when Load hid or disabled its
    ''' button; only the DozvolaOK check inside each handler still applies. KeyPreview is set in the
    ''' designer so these keys arrive even while a button has focus. Any exception from a handler is
    ''' shown in a message by the Catch below.
    ''' </summary>
    Private Sub frmOstaleFunkcije_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Windows.Forms.Keys.F1 Then
                ' F1 goes through btnOtvaranjeDana_Click, which reads the Tag set in Load to
                ' choose between opening and closing the day.
                btnOtvaranjeDana_Click(sender, e)
            ElseIf e.KeyCode = Windows.Forms.Keys.F2 Then
                btnMedjuObracun_Click(sender, e)
            ElseIf e.KeyCode = Windows.Forms.Keys.F3 Then
                btnObracunBlagajne_Click(sender, e)
            ElseIf e.KeyCode = Windows.Forms.Keys.F4 Then
                btnMojiRacuni_Click(sender, e)
            ElseIf e.KeyCode = Windows.Forms.Keys.F5 Then
                btnObracunKonobara_Click(sender, e)
            ElseIf e.KeyCode = Windows.Forms.Keys.F6 Then
                btnPrometPoPlacanjima_Click(sender, e)
            ElseIf e.KeyCode = Windows.Forms.Keys.F7 Then
                btnPrometPoBlagajniku_Click(sender, e)
            ElseIf e.KeyCode = Windows.Forms.Keys.F8 Then
                btnPeriodicniObracun_Click(sender, e)
            ElseIf e.KeyCode = Windows.Forms.Keys.F9 Then
                btnKontrolnaTraka_Click(sender, e)
            ElseIf e.KeyCode = Windows.Forms.Keys.Escape Then
                btnKraj_Click(sender, e)
            ElseIf e.KeyCode = Windows.Forms.Keys.F11 Then
                ' F11 only moves focus to cboMaticniPodaci so an entry can be picked with the
                ' keyboard. F12 then opens whichever entry is selected, through
                ' btnMaticniPodaci_Click.
                cboMaticniPodaci.Focus()
            ElseIf e.KeyCode = Windows.Forms.Keys.F12 Then
                btnMaticniPodaci_Click(sender, e)

            End If
        Catch ex As Exception
            moj_msgbox(ex.Message, Me.Text, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters in this method, because later blocks overwrite visibility set by earlier ones.
    ''' NacinRada first shows or hides all F-key labels together. lblF5, lblF7, lblF8, lblF9, lblF11
    ''' and lblF12 are then set again by their own settings. Finally Drzava and the fiscal check can
    ''' hide buttons that a Tip setting showed.
    ''' </summary>
    Private Sub frmOstaleFunkcije_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dtZ As DataTable
        ' The btn_bh_neposlani button appears only for FiskalnaBlagajna "1" with printer type 6.
        ' Its click handler checks the same pair again.
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And _
           GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = 6 Then
            btn_bh_neposlani.Visible = True
        Else
            btn_bh_neposlani.Visible = False
        End If

        ' Any Z row for this MT with Otvoreno = 1 gives the F1 button its closing text and Tag
        ' "1"; no such row gives the opening text and Tag "0". Val turns a non-numeric MT setting
        ' into 0.
        dtZ = SelectResult("Select * from Z WHERE MT=" & Val(GetSetting(myEXEname, "Param", "MT", "0")) & " and Otvoreno=1")

        If dtZ.Rows.Count <> 0 Then
            btnOtvaranjeDana.Text = My.Resources.F1_ZATVARANJE_DANA
            btnOtvaranjeDana.Tag = "1"
        Else
            btnOtvaranjeDana.Text = My.Resources.F1_OTVARANJE_DANA
            btnOtvaranjeDana.Tag = "0"
        End If

        dtZ = Nothing

        ' A non-zero TmpMT is copied into MT, and TmpBrKase (default "0") into BrKase. Both
        ' temporary keys are then deleted, so the swap happens once. The Z query above has already
        ' run with the MT stored before this swap.
        If GetSetting(myEXEname, "Param", "TmpMT", "0") <> "0" Then
            SaveSetting(myEXEname, "Param", "MT", GetSetting(myEXEname, "Param", "TmpMT", "0"))
            SaveSetting(myEXEname, "Param", "BrKase", GetSetting(myEXEname, "Param", "TmpBrKase", "0"))

            DeleteSetting(myEXEname, "Param", "TmpMT")
            DeleteSetting(myEXEname, "Param", "TmpBrKase")
        End If

        PrebacajKase()

        ' Index 0 is selected so that F12 without a choice opens the first entry, frmOdjeli. The
        ' combo must hold at least one item at this point, or setting SelectedIndex throws.
        cboMaticniPodaci.SelectedIndex = 0
        If GetSetting(myEXEname, "Param", "UnosMaticnihPodataka", "0") = "1" Then
            cboMaticniPodaci.Visible = True
            btnMaticniPodaci.Visible = True
        Else
            cboMaticniPodaci.Visible = False
            btnMaticniPodaci.Visible = False
        End If

        ' NacinRada "2" disables the listed buttons and shows every F-key label; any other value
        ' enables the buttons and hides the labels. Blocks further down set several of these
        ' labels again.
        If GetSetting(myEXEname, "Param", "NacinRada", "0") = "2" Then
            btnFavoriti.Enabled = False
            btnBrzeTipke.Enabled = False
            btnDokZaCentralu.Enabled = False
            btnHH.Enabled = False
            btnTipkePlacanja.Enabled = False
            btnOtvoreniStolovi.Enabled = False

            lblF1.Visible = True
            lblF2.Visible = True
            lblF3.Visible = True
            lblF4.Visible = True
            lblF5.Visible = True
            lblF6.Visible = True
            lblF7.Visible = True
            lblF8.Visible = True
            lblF9.Visible = True
            lblF10.Visible = True
            lblF11.Visible = True
            lblF12.Visible = True
            lblEsc.Visible = True
        Else
            btnFavoriti.Enabled = True
            btnBrzeTipke.Enabled = True
            btnDokZaCentralu.Enabled = True
            btnHH.Enabled = True
            btnTipkePlacanja.Enabled = True
            btnOtvoreniStolovi.Enabled = True

            lblF1.Visible = False
            lblF2.Visible = False
            lblF3.Visible = False
            lblF4.Visible = False
            lblF5.Visible = False
            lblF6.Visible = False
            lblF7.Visible = False
            lblF8.Visible = False
            lblF9.Visible = False
            lblF10.Visible = False
            lblF11.Visible = False
            lblF12.Visible = False
            lblEsc.Visible = False
        End If

        ' The F11 and F12 labels need both UnosMaticnihPodataka "1" and NacinRada "2". This
        ' replaces what the NacinRada block set for them.
        If GetSetting(myEXEname, "Param", "UnosMaticnihPodataka", "0") = "1" _
        And GetSetting(myEXEname, "Param", "NacinRada", "0") = "2" Then
            lblF11.Visible = True
            lblF12.Visible = True
        Else
            lblF11.Visible = False
            lblF12.Visible = False
        End If

        ' Most Tip settings default to "1", so their button shows when the key is missing;
        ' TipKnjigaPopisa and TipObracunSmjene default to "0". These blocks also set lblF5, lblF7,
        ' lblF8 and lblF9 whatever NacinRada is. For example, TipObracunBlagajnika "1" shows lblF5
        ' even after the NacinRada block hid it.
        If GetSetting(myEXEname, "Param", "TipObracunBlagajnika", "1") = "1" Then
            btnObracunKonobara.Visible = True
            lblF5.Visible = True
        Else
            btnObracunKonobara.Visible = False
            lblF5.Visible = False
        End If

        If GetSetting(myEXEname, "Param", "TipOtvoreniStolovi", "1") = "1" Then
            btnOtvoreniStolovi.Visible = True
        Else
            btnOtvoreniStolovi.Visible = False
        End If

        If GetSetting(myEXEname, "Param", "TipPrometPoBlagajnicima", "1") = "1" Then
            btnPrometPoBlagajniku.Visible = True
            lblF7.Visible = True
        Else
            btnPrometPoBlagajniku.Visible = False
            lblF7.Visible = False
        End If


        If GetSetting(myEXEname, "Param", "TipPrometPoDostavljacima", "1") = "1" Then
            btnPrometPoDostavljacima.Visible = True
        Else
            btnPrometPoDostavljacima.Visible = False
        End If

        If GetSetting(myEXEname, "Param", "TipOtkljucajBlagajnika", "1") = "1" Then
            btnOtkljucajKonobara.Visible = True
        Else
            btnOtkljucajKonobara.Visible = False
        End If

        If GetSetting(myEXEname, "Param", "TipDokumentiZaCentralu", "1") = "1" Then
            btnDokZaCentralu.Visible = True
        Else
            btnDokZaCentralu.Visible = False
        End If

        If GetSetting(myEXEname, "Param", "TipPeriodicniObracun", "1") = "1" Then
            btnPeriodicniObracun.Visible = True
            lblF8.Visible = True
        Else
            btnPeriodicniObracun.Visible = False
            lblF8.Visible = False
        End If

        If GetSetting(myEXEname, "Param", "TipKontrolnaTraka", "1") = "1" Then
            btnKontrolnaTraka.Visible = True
            lblF9.Visible = True
        Else
            btnKontrolnaTraka.Visible = False
            lblF9.Visible = False
        End If

        If GetSetting(myEXEname, "Param", "TipHappyHour", "1") = "1" Then
            btnHH.Visible = True
        Else
            btnHH.Visible = False
        End If

        If GetSetting(myEXEname, "Param", "TipKnjigaPopisa", "0") = "1" Then
            btnKnjigaPopisa.Visible = True
        Else
            btnKnjigaPopisa.Visible = False
        End If

        ' This comes after the TipKontrolnaTraka block. On a fiscal register without
        ' KasaPrebacena, btnKontrolnaTraka and lblF9 are therefore hidden whatever that setting
        ' says.
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then
            btnKontrolnaTraka.Visible = False
            lblF9.Visible = False
        End If

        If GetSetting(myEXEname, "Param", "KoristiDruguValutu", "0") = "1" Then
            btnTecaj.Visible = True
        Else
            btnTecaj.Visible = False
        End If

        '##### Info poruke ##################################
        If GetSetting(myEXEname, "Param", "TipInfoPoruke", "1") = "1" Then
            btnInfoPoruke.Visible = True
        Else
            btnInfoPoruke.Visible = False
        End If
        '####################################################
        '##### Obracun smjene ###############################
        If GetSetting(myEXEname, "Param", "TipObracunSmjene", "0") = "1" Then
            btnObracunSmjene.Visible = True
        Else
            btnObracunSmjene.Visible = False
        End If
        '####################################################
        '##### Ucitaj iz cent ###############################
        If GetSetting(myEXEname, "Param", "Cent", "0") = "1" Then
            btnUcitajIzCenta.Visible = True
        Else
            btnUcitajIzCenta.Visible = False
        End If
        '####################################################

        '##### Zakljuceni racuni  ###########################
        If GetSetting(myEXEname, "Param", "ZakljuceniRacuni", "0") = "1" Then
            btnStariRacuni.Visible = True
        Else
            btnStariRacuni.Visible = False
        End If
        '####################################################

        If DozvolaOK(Dozvole.Pregled_prodanih_artikala, myID, False) Then
            ' From here on, visibility follows permissions, and DozvolaOK gets a third argument
            ' False, unlike in the click handlers. The handlers for btnPregledProdanihArtikala,
            ' btnIspisCjenika, btnInventuraSanka, btnEmailPostavke and btnStoloviNazivi_Def make
            ' no DozvolaOK call of their own. No F-key is mapped to them either.
            btnPregledProdanihArtikala.Visible = True
        Else
            btnPregledProdanihArtikala.Visible = False
        End If
        '####################################################

        If DozvolaOK(Dozvole.Pregled_storno_stavki, myID, False) Then
            btnPregledStornoStavki.Visible = True
        Else
            btnPregledStornoStavki.Visible = False
        End If

        If DozvolaOK(Dozvole.Ispis_cjenika, myID, False) Then
            btnIspisCjenika.Visible = True
        Else
            btnIspisCjenika.Visible = False
        End If

        If DozvolaOK(Dozvole.Knjiga_prometa_Zakljucno_stanje, myID, False) Then
            btnKnjigaPrometaZakStanje.Visible = True
        Else
            btnKnjigaPrometaZakStanje.Visible = False
        End If

        If DozvolaOK(Dozvole.Inventura_sanka, myID, False) Then
            btnInventuraSanka.Visible = True
        Else
            btnInventuraSanka.Visible = False
        End If


        If DozvolaOK(Dozvole.Email_postavke, myID, False) Then
            btnEmailPostavke.Visible = True
        Else
            btnEmailPostavke.Visible = False
        End If

        If DozvolaOK(Dozvole.Evidencija_radnog_vremena, myID, False) Then
            btnEvidencijaRadnogVremena.Visible = True
        Else
            btnEvidencijaRadnogVremena.Visible = False
        End If


        If DozvolaOK(Dozvole.Nazivi_stolova, myID, False) Then
            btnStoloviNazivi_Def.Visible = True
        Else
            btnStoloviNazivi_Def.Visible = False
        End If

        If DozvolaOK(Dozvole.Azuriraj_maticne_podatke, myID, False) Then
            btnAzurirajMaticnePodatke.Visible = True
        Else
            btnAzurirajMaticnePodatke.Visible = False
        End If

        '########################################################
        If GetSetting(myEXEname, "Param", "Azbar", "0") <> "0" Then

            'this is disabled for the moment !!!!!
            If DozvolaOK(Dozvole.Azbar_Promet, myID, False) Then
                btnAzbarPromet.Visible = False
            Else
                btnAzbarPromet.Visible = False
            End If
            '##########################################################
        Else
            btnAzbarPromet.Visible = False
        End If


        ' Any Drzava other than "0" or "2" hides these buttons and labels last, overriding the Tip
        ' settings above. For example, Drzava "1" hides btnObracunKonobara and lblF5 even when
        ' TipObracunBlagajnika is "1".
        If GetSetting(myEXEname, "Param", "Drzava", "0") <> "0" And
           GetSetting(myEXEname, "Param", "Drzava", "0") <> "2" Then
            btnPrijavaRadnogVremena.Visible = False
            btnKontrolaRacuna.Visible = False
            btnFiskalizacija.Visible = False
            btnObracunKonobara.Visible = False
            lblF5.Visible = False
            btnPrometPoBlagajniku.Visible = False
            lblF7.Visible = False
        End If


        Try
            ' In btnRobno_Click, Tag 0 leads to frmRobno and Tag 1 to frmStanjeZaliha; the button
            ' is visible in both cases. An exception in this block is caught and ignored, leaving
            ' the Tag and Text the button already had.
            If SmartPOS_plus Then
                btnRobno.Tag = 0
                btnRobno.Text = My.Resources.ROBNO
                btnRobno.Visible = True
            Else
                btnRobno.Tag = 1
                btnRobno.Text = My.Resources.PREGLED_ZALIHA
                btnRobno.Visible = True

            End If
        Catch ex As Exception

        End Try

        '########################################################

    End Sub

    ''' <summary>
    ''' Tag holds "0" or "1" from Load. "0" opens frmOtvaranjeDana under the Otvaranje_dana
    ''' permission; any other value opens frmZatvaranjeDana under Zatvaranje_dana. Both forms get
    ''' nudForma = 1 before Show.
    ''' </summary>
    Private Sub btnOtvaranjeDana_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOtvaranjeDana.Click
        If btnOtvaranjeDana.Tag = "0" Then
            If Not DozvolaOK(Dozvole.Otvaranje_dana, myID) Then Exit Sub

            frmOtvaranjeDana.nudForma.Value = 1
            frmOtvaranjeDana.Show()
            Me.Close()
        Else
            If Not DozvolaOK(Dozvole.Zatvaranje_dana, myID) Then Exit Sub

            frmZatvaranjeDana.nudForma.Value = 1

            frmZatvaranjeDana.Show()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' btnDokZaCentralu and btnHH open their forms without a DozvolaOK check. Load decides whether
    ''' they are visible and enabled, and NacinRada "2" disables both.
    ''' </summary>
    Private Sub btnDokZaCentralu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDokZaCentralu.Click
        frmDokumentiZaCentralu.Show()
        Me.Close()
    End Sub

    Private Sub btnHH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHH.Click
        frmHappyHour.Show()
        Me.Close()
    End Sub


    Private Sub btnPrometPoBlagajniku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrometPoBlagajniku.Click
        If Not DozvolaOK(Dozvole.Promet_po_konobarima, myID) Then Exit Sub

        frmPregledPoKonobarima.Show()
        Me.Close()
    End Sub

    Private Sub btnPrometPoPlacanjima_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrometPoPlacanjima.Click
        If Not DozvolaOK(Dozvole.Promet_po_placanjima, myID) Then Exit Sub

        frmPregledPrometaPoPlacanjima.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The combo index chooses the form: 0 frmOdjeli, 1 frmArtikli, 2 frmMT, 3 frmOperatori, 4
    ''' frmVrstePlacanja, 5 frmAdresar, 6 frmMT_Kasa, 7 frmOpcijeArtikala, 8 frmPoreziPDV, 9
    ''' frmPoreziPP, 10 frmPredefiniranePoruke, 11 frmPDVOslobodjenja, 12 frmJMJ. Any other index,
    ''' including -1, does nothing, and this form stays open.
    ''' </summary>
    Private Sub btnMaticniPodaci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaticniPodaci.Click
        If Not DozvolaOK(Dozvole.Maticni_podaci, myID) Then Exit Sub

        If cboMaticniPodaci.SelectedIndex = 0 Then
            frmOdjeli.Show()
            Me.Close()
            Exit Sub

        End If
        If cboMaticniPodaci.SelectedIndex = 1 Then
            ' frmArtikli opens only after Odjeli, PoreziPDV and PoreziPP each return at least one
            ' row, checked in that order. The first empty table shows its message and stops; for
            ' example, with no rows in PoreziPDV, PoreziPP is never queried.
            Dim dt As DataTable = SelectResult("Select ID,Naziv from Odjeli order by Naziv")
            If dt.Rows.Count = 0 Then
                Poruka(My.Resources.UNESITE_ODJELE0)
                Exit Sub
            End If
            dt = SelectResult("Select ID,Stopa from PoreziPDV order by ID")
            If dt.Rows.Count = 0 Then
                Poruka(My.Resources.UNESITE_POREZE0)
                Exit Sub
            End If

            dt = SelectResult("Select ID,Naziv from PoreziPP order by ID")
            If dt.Rows.Count = 0 Then
                Poruka(My.Resources.UNESITE_POREZE_NA_POTROŠNJU)
                Exit Sub
            End If

            frmArtikli.Show()
            Me.Close()
            Exit Sub

        End If
        If cboMaticniPodaci.SelectedIndex = 2 Then
            frmMT.Show()
            Me.Close()
            Exit Sub

        End If
        If cboMaticniPodaci.SelectedIndex = 3 Then
            frmOperatori.Show()
            Me.Close()
            Exit Sub

        End If
        If cboMaticniPodaci.SelectedIndex = 4 Then
            frmVrstePlacanja.Show()
            Me.Close()
            Exit Sub

        End If
        If cboMaticniPodaci.SelectedIndex = 5 Then
            frmAdresar.Show()
            Me.Close()
            Exit Sub

        End If
        If cboMaticniPodaci.SelectedIndex = 6 Then
            frmMT_Kasa.Show()
            Me.Close()
            Exit Sub

        End If
        If cboMaticniPodaci.SelectedIndex = 7 Then
            frmOpcijeArtikala.Show()
            Me.Close()
            Exit Sub

        End If
        If cboMaticniPodaci.SelectedIndex = 8 Then
            frmPoreziPDV.Show()
            Me.Close()
            Exit Sub

        End If
        If cboMaticniPodaci.SelectedIndex = 9 Then
            ' Index 9 opens frmPoreziPP only with Drzava "0". Any other Drzava shows an
            ' information box and keeps this form open.
            If GetSetting(myEXEname, "Param", "Drzava", "0") = "0" Then
                frmPoreziPP.Show()
                Me.Close()
            Else
                moj_msgbox(My.Resources.U_VAŠOJ_DRŽAVI_SE_NE_KORISTI_P, "PP", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
            Exit Sub
        End If
        If cboMaticniPodaci.SelectedIndex = 10 Then
            frmPredefiniranePoruke.Show()

            Me.Close()
            Exit Sub

        End If
        If cboMaticniPodaci.SelectedIndex = 11 Then
            frmPDVOslobodjenja.Show()
            Me.Close()
            Exit Sub
        End If

        If cboMaticniPodaci.SelectedIndex = 12 Then
            frmJMJ.Show()
            Me.Close()
            Exit Sub
        End If

    End Sub

#End Region

    Private Sub btnPrometPoDostavljacima_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrometPoDostavljacima.Click
        If Not DozvolaOK(Dozvole.Promet_po_dostavljacima, myID) Then Exit Sub

        frmPregledPoDostavljacima.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' There is no permission check here; visibility comes from TipKnjigaPopisa in Load.
    ''' </summary>
    Private Sub btnKnjigaPopisa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKnjigaPopisa.Click
        frmKnjigaPopisaOdDo.Show()
        Me.Close()
    End Sub

    Private Sub btnInfoPoruke_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfoPoruke.Click
        If Not DozvolaOK(Dozvole.Info_poruke, myID) Then Exit Sub

        frmInfoPoruke.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The newest Tecaj row by DatumOrg fills frmTecaj. With no rows, the first currency, rate 1
    ''' and an empty last-change label are used. The value given to nudTecaj.Value must lie within
    ''' that control's Minimum and Maximum, or the assignment throws.
    ''' </summary>
    Private Sub btnTecaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTecaj.Click
        If Not DozvolaOK(Dozvole.Kurs_valute, myID) Then Exit Sub

        Dim dt As DataTable

        dt = SelectResult("Select * from Tecaj order by DatumOrg desc")

        If dt.Rows.Count > 0 Then
            frmTecaj.cboValuta.Text = dt.Rows(0).Item("NazivValute")
            frmTecaj.nudTecaj.Value = dt.Rows(0).Item("Tecaj")
            frmTecaj.lblZadnjaPromjena.Text = My.Resources.Zadnja_promjena & dt.Rows(0).Item("UserOrg") & "  " & dt.Rows(0).Item("DatumOrg")
        Else
            frmTecaj.cboValuta.SelectedIndex = 0
            frmTecaj.nudTecaj.Value = 1
            frmTecaj.lblZadnjaPromjena.Text = ""
        End If

        frmTecaj.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fiscal registers print through the routine for their printer type (0 to 3, 6 and 7; other
    ''' types print nothing). Otherwise ObracunKase runs with its last argument True, and receipts
    ''' without a shift get the next shift number. Spremi_Z_Log with last argument 2 is written in
    ''' both cases.
    ''' </summary>
    Private Sub btnObracunSmjene_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnObracunSmjene.Click
        If Not DozvolaOK(Dozvole.Obracun_smjene, myID) Then
            Exit Sub
        End If

        Dim oCmd As SqlCommand
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then

            If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "0" Then
                FiskalniIspisObracun_0("2")
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "1" Then
                FiskalniIspisObracun_1("2")
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "2" Then
                FiskalniIspisObracun_2("2")
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "3" Then
                FiskalniIspisObracun_3("2")
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "6" Then
                FiskalniIspisObracun_6("2")
            ElseIf GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "7" Then
                FiskalniIspisObracun_7("2")
            End If
        Else
            ObracunKase(CDbl(GetSetting(myEXEname, "Param", "MT", "0")), CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")), _
                        0, "01011000", "01011000", False, 0, True)
            Dim dt As DataTable
            Dim intSmjena As Integer

            ' The next shift is MAX(Smjena)+1 over all receipts of this MT and register, with NULL
            ' (no receipts) counted as 0. For example, with shifts up to 4, receipts still at
            ' Smjena 0 become 5. If only Smjena 0 rows exist, the maximum is 0 and they become
            ' shift 1.
            dt = SelectResult("Select Max(Smjena) as Smj from RacuniG where MT=" & CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & _
                              " and Kasa=" & CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")))


            If IsDBNull(dt.Rows(0)("Smj")) Then
                intSmjena = 0
            Else
                intSmjena = dt.Rows(0)("Smj")
            End If

            ' The UPDATE runs on the shared myConnection inside mTransaction, like the one in
            ' btnObracunKonobara_Click.
            oCmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
            oCmd.CommandText = "Update RacuniG set Smjena=" & intSmjena + 1 & _
                           " where Smjena=0 and MT=" & CDbl(GetSetting(myEXEname, "Param", "MT", "0")) & _
                           " and Kasa=" & CDbl(GetSetting(myEXEname, "Param", "BrKase", "0"))
            oCmd.ExecuteNonQuery()
        End If

        Spremi_Z_Log(Year(ZBO_Datum(CDbl(GetSetting(myEXEname, "Param", "MT", "0")))), CDbl(GetSetting(myEXEname, "Param", "MT", "0")), CDbl(GetSetting(myEXEname, "Param", "BrKase", "0")), 0, 2)

    End Sub

    Private Sub btnStariRacuni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStariRacuni.Click
        If Not DozvolaOK(Dozvole.Zakljuceni_racuni, myID) Then Exit Sub

        frmMojiRacuniZakljOdabir.Show()
        Me.Close()
    End Sub

    Private Sub btnUcitajIzCenta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUcitajIzCenta.Click
        If Not DozvolaOK(Dozvole.Import_export_sa_centrale, myID) Then Exit Sub

        frmExportImportCent.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both review buttons open frmPregledProdanihArtikala, and chkStorno is set on its default
    ''' instance before Show. It is False here and True for the storno button, which also clears
    ''' lblNazivPregleda.
    ''' </summary>
    Private Sub btnPregledProdanihArtikala_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPregledProdanihArtikala.Click
        frmPregledProdanihArtikala.chkStorno.Checked = False
        frmPregledProdanihArtikala.Show()
        Me.Close()
    End Sub

    Private Sub btnPregledStornoStavki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPregledStornoStavki.Click
        frmPregledProdanihArtikala.chkStorno.Checked = True
        frmPregledProdanihArtikala.lblNazivPregleda.Text = ""
        frmPregledProdanihArtikala.Show()
        Me.Close()
    End Sub

    Private Sub btnSmartTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSmartTable.Click
        If Not DozvolaOK(Dozvole.Smart_Table, myID) Then Exit Sub

        frmLayout.Show()
        Me.Close()
    End Sub

    Private Sub btnIspisCjenika_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIspisCjenika.Click
        frmCjenik.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The permission is checked both here and in Load, which shows the button only when
    ''' DozvolaOK(Knjiga_prometa_Zakljucno_stanje, myID, False) passes.
    ''' </summary>
    Private Sub btnKnjigaPrometa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKnjigaPrometaZakStanje.Click
        If Not DozvolaOK(Dozvole.Knjiga_prometa_Zakljucno_stanje, myID) Then Exit Sub
        frmKnjigaPrometa_ZakljucnoStanje.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' ShowDialog keeps this menu open underneath. btnBackupDB, btnEvidencijaRadnogVremena and
    ''' btnKnjigaPrometa do the same, unlike the handlers that show a form and then close this one.
    ''' </summary>
    Private Sub btnFiskalizacija_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFiskalizacija.Click
        frmFiskalizacija.ShowDialog()
    End Sub

    Private Sub btnRobno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRobno.Click
        ' If DatumZBO returns 1 Jan 2000, the handler stops with the FISKALNI_DATUM_NIJE_OTVOREN
        ' warning; any other date continues.
        Dim dat As Date = #01/01/2000#
        dat = DatumZBO()
        If dat = #01/01/2000# Then
            moj_msgbox(My.Resources.FISKALNI_DATUM_NIJE_OTVOREN, _
              My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Tag comes from Load as 0 or 1, and both branches require the Robno permission. The
        ' second branch sets lblSmartPosPlus to "0" on frmStanjeZaliha before showing it.
        If btnRobno.Tag = 0 Then
            If Not DozvolaOK(Dozvole.Robno, myID) Then Exit Sub
            frmRobno.Show()
            Me.Close()
        Else
            If Not DozvolaOK(Dozvole.Robno, myID) Then Exit Sub
            frmStanjeZaliha.lblSmartPosPlus.Text = "0"
            frmStanjeZaliha.Show()
            Me.Close()
        End If
    End Sub

    Private Sub btnBackupDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackupDB.Click

        If Not DozvolaOK(Dozvole.Backup_DB, myID) Then Exit Sub
        frmBackupBaze.ShowDialog()

    End Sub

    Private Sub btnPolog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPolog.Click
        If Not DozvolaOK(Dozvole.Polog, myID) Then Exit Sub

        frmPolog.Show()
        Me.Close()
    End Sub

    Private Sub btnPromjenaPDVStope_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPromjenaPDVStope.Click
        frmPripremaPodatakaPriPromjeniStopePoreza.Show()
        Me.Close()
    End Sub

    Private Sub lblF10_Click(sender As Object, e As EventArgs) Handles lblF10.Click

    End Sub

    Private Sub btnKontrolaRacuna_Click(sender As Object, e As EventArgs) Handles btnKontrolaRacuna.Click

        Dim dat As Date = #01/01/2000#
        dat = DatumZBO()

        If dat = #01/01/2000# Then
            moj_msgbox(My.Resources.FISKALNI_DATUM_NIJE_OTVOREN, My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' myID 99999999 with myFiskalizirano True is refused with a message. Otherwise an operator
        ' row whose OIB is an empty string is refused the same way. If no Operateri row matches
        ' myID, the code goes straight on to the permission check.
        If myID = 99999999 And myFiskalizirano = True Then
            moj_msgbox(My.Resources.OVU_FUNKCIJU_MOŽE_POKRENUTI_DJ, My.Resources.KONTROLA_RAČUNA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Else
            Dim dt As DataTable = Nothing
            dt = SelectResult("Select OIB from Operateri where ID=" & myID)
            If dt.Rows.Count > 0 Then
                If dt.Rows(0).Item("OIB") = "" Then
                    moj_msgbox(My.Resources.OVU_FUNKCIJU_MOŽE_POKRENUTI_DJ, My.Resources.KONTROLA_RAČUNA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            End If

            If Not DozvolaOK(Dozvole.Kontrola_racuna, myID) Then Exit Sub
            ' frmKontrolaRacuna.KontrolaRacuna(False) is called directly, and this form stays
            ' open.
            frmKontrolaRacuna.KontrolaRacuna(False)
        End If
    End Sub

    Private Sub btnInventuraSanka_Click(sender As Object, e As EventArgs) Handles btnInventuraSanka.Click
        frmStanjeSankaUnos.Show()
        Me.Close()
    End Sub

    Private Sub btnEvidencijaRadnogVremena_Click(sender As Object, e As EventArgs) Handles btnEvidencijaRadnogVremena.Click
        frmPregledEvidencijeRadnogVremena.ShowDialog()
    End Sub

    Private Sub btnPrijavaRadnogVremena_Click(sender As Object, e As EventArgs) Handles btnPrijavaRadnogVremena.Click
        If Not DozvolaOK(Dozvole.Prijava_radnog_vremena, myID) Then Exit Sub

        ' frmMT is reused with gbOsnPodaci disabled and with chkZatvoriPP and OK hidden. All three
        ' are set on the default instance before Show.
        frmMT.gbOsnPodaci.Enabled = False
        frmMT.chkZatvoriPP.Visible = False
        frmMT.OK.Visible = False
        frmMT.Show()
        Me.Close()

    End Sub

    Private Sub btnEmailPostavke_Click(sender As Object, e As EventArgs) Handles btnEmailPostavke.Click
        frmMTEmailAdrese.Show()
        Me.Close()
    End Sub

    Private Sub btnStoloviNazivi_Def_Click(sender As Object, e As EventArgs) Handles btnStoloviNazivi_Def.Click
        frmStoloviNaziv_DEF.Show()
        Me.Close()
    End Sub

    Private Sub btnOrdermanPostavke_Click(sender As Object, e As EventArgs) Handles btnOrdermanPostavke.Click
        If Not DozvolaOK(Dozvole.Orderman_postavke, myID) Then Exit Sub

        frmPrinteri.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' There are two routes. A fiscal register whose read_opt(1, 230, False) returns "1" loads
    ''' through IN2_Ucitaj_Maticne_Podatke. Otherwise the data comes from the central connection
    ''' stored in UdaljeneKonekcije, after the user confirms.
    ''' </summary>
    Private Sub btnAzurirajMaticnePodatke_Click(sender As Object, e As EventArgs) Handles btnAzurirajMaticnePodatke.Click

        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" Then
            If read_opt(1, 230, False) = "1" Then
                Dim timer As Timer = Nothing
                ' The Timer variable passed here is Nothing. The remote-connection path below is
                ' skipped on this route.
                IN2_Ucitaj_Maticne_Podatke(timer)
                Exit Sub

            End If
        End If

        Dim connString As String = ""
        Dim password As String = ""

        ' Exactly one UdaljeneKonekcije row with Centrala = 1 is required: none gives a warning,
        ' and more than one gives an error.
        Dim dt As DataTable = SelectResult("Select IDDB,Baza, Lozinka from UdaljeneKonekcije where Centrala=1")

        If dt.Rows.Count = 0 Then
            moj_msgbox(My.Resources.NE_POSTOJI_DEFINIRANA_KONEKCIJ,
                       My.Resources.NAPOMENA,
                       MessageBoxButtons.OK,
                       MessageBoxIcon.Warning,
                       MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If dt.Rows.Count > 1 Then
            moj_msgbox(My.Resources.U_TABLICI_UdaljeneKonekcije_PO &
                       vbCrLf & vbCrLf &
                       My.Resources.ZOVITE_SERVIS0 &
                       vbCrLf & vbCrLf &
                       My.Resources.NE_MOGU_AŽURIRATI_KALKULACIJU_,
                       My.Resources.AŽURIRANJE_KALKULACIJE_U_CENTR,
                       MessageBoxButtons.OK,
                       MessageBoxIcon.Error,
                       MessageBoxDefaultButton.Button1)
        Else

            Dim dtIDDB As DataTable = SelectResult("select IDDB from Config")

            ' If that row's IDDB equals the IDDB in Config, the same warning as for no connection
            ' is shown and nothing runs. Config must return at least one row, because Rows(0) is
            ' read directly.
            If dtIDDB.Rows(0)("IDDB") = dt.Rows(0)("IDDB") Then
                moj_msgbox(My.Resources.NE_POSTOJI_DEFINIRANA_KONEKCIJ,
                          My.Resources.NAPOMENA,
                          MessageBoxButtons.OK,
                          MessageBoxIcon.Warning,
                          MessageBoxDefaultButton.Button1)
            Else
                connString = dt.Rows(0)("Baza")
                password = dt.Rows(0)("Lozinka")

                If moj_msgbox(My.Resources.AŽURIRANJE_MATIČNIH_PODATAKA &
                          vbCrLf & vbCrLf &
                           My.Resources.Vrijeme_za_ažuriranje_matičnih &
                          vbCrLf & vbCrLf &
                           My.Resources.ŽELITE_LI_AŽURIRATI_MATIČNE_PO,
                           My.Resources.AŽURIRANJE_MATIČNIH_PODATAKA0,
                           MessageBoxButtons.YesNo,
                           MessageBoxIcon.Question,
                           MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
                    Exit Sub
                End If
                ' The connection string and password reach frmAzurirajMaticnePodatke in its Tag,
                ' joined by "^"; Baza "conn" and Lozinka "pw" give "conn^pw". The dialog is modal.
                frmAzurirajMaticnePodatke.Tag = connString + "^" + password
                frmAzurirajMaticnePodatke.ShowDialog()

            End If

        End If
    End Sub

    Private Sub btnKnjigaPrometa_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKnjigaPrometa.Click
        frm_knjiga_prometa.ShowDialog()
    End Sub


    Private Sub GroupBox2_Enter(sender As Object, e As EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub btn_bh_neposlani_Click(sender As Object, e As EventArgs) Handles btn_bh_neposlani.Click
        ' This re-checks the pair Load used for visibility. Then each MprGlava id with
        ' MOL_brojTransakcije = 0 and id above 1000000 is passed to FiskalniIspisFiskalniRacun_6
        ' with False.
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = 6 Then
            Dim dt_bh_neposlani As DataTable = SelectResult("select ID from MprGlava where MOL_brojTransakcije = 0 and id > 1000000")
            poruka_radim(False)
            For iCnt As Integer = 0 To dt_bh_neposlani.Rows.Count - 1
                FiskalniIspisFiskalniRacun_6(CLng(dt_bh_neposlani.Rows.Item(iCnt).Item("id")), False)
                ' Each call is followed by a 2000 ms pause on the UI thread, so ten receipts hold
                ' the form for about 20 seconds plus the printing time. The busy message stays up
                ' throughout.
                Threading.Thread.Sleep(2000)
            Next
            poruka_radim(True)
        End If

    End Sub
End Class
