' Checks a central SQL Server for a newer release of the named application and, depending on the
' licence row, stores a notice in the current user's registry and shows frmUpgradeApp. Control
' runs through an optional time throttle kept in GetSetting/SaveSetting values, then a connection.
' It reads the LicData row for IDlicence and the newest SmartUpd row for NazivApp, compares that
' version with the running assembly, and gathers release notes for the newer rows. The licence
' row's TimeOutProvjere is saved locally and governs the next throttled call. A failed connection
' with differing versions, or a missing licence row, ends the whole process with End.
Imports System.Data.SqlClient
Imports Microsoft.Win32

Module modUpdate
    ''' <summary>
    ''' mNakonRacuna turns on the throttle, RazlicitaVerzijaNaIstojBazi makes a connection failure
    ''' fatal and skips the throttle, and PrikaziFormuNoveVerzije only affects the optional-notice
    ''' path.
    ''' </summary>
    Sub _ProvjeriUpdateApp(mNakonRacuna As Boolean, RazlicitaVerzijaNaIstojBazi As Boolean, NazivApp As String, PrikaziFormuNoveVerzije As Boolean)
        'Provjerava da li je dostupna nova verzija
        Dim UpdateExist As Boolean = False
        Dim Adminuser As String = ""
        Dim Adminpwd As String = ""
        Dim bolDomena As Boolean = False
        Dim DomainName As String = ""
        Dim NarezMinuta As Integer = 0
        Dim ObavijestText As String = ""
        Dim UpgrObavezan As Boolean = False
        Dim ObavijestUpdate As Boolean = False
        Dim UpdatePath As String = ""
        Dim dtVerzijaAktualna As DataTable = New DataTable
        Dim dtNoveAplikacije As DataTable = New DataTable
        Dim ZadnjaProvjera As Date

        ' Throttle: return without touching the database when fewer than TimeOutProvjere minutes
        ' have passed since ZadnjaUpgradeProvjera. With a 30-minute timeout and a last check 10
        ' minutes ago, DateDiff gives 10, 10 < 30, and the method exits.
        If RazlicitaVerzijaNaIstojBazi = False Then
            If mNakonRacuna = True Then
                NarezMinuta = CInt(Val(GetSetting(myEXEname, "Param", "TimeOutProvjere", "0")))
                If GetSetting(myEXEname, "Param", "ZadnjaUpgradeProvjera", "") = "" Then
                    ' With no stored timestamp, 1900-01-01 00:00 makes the elapsed minutes huge,
                    ' so the check proceeds.
                    ZadnjaProvjera = CDate(DateSerial(1900, 1, 1) & " " & TimeSerial(0, 0, 0))
                Else
                    ZadnjaProvjera = Convert.ToDateTime(GetSetting(myEXEname, "Param", "ZadnjaUpgradeProvjera", ""))
                End If
                If DateDiff(DateInterval.Minute, ZadnjaProvjera, Now) < NarezMinuta Then
                    Exit Sub
                End If
            End If
        End If

        ' The TimeOUTNadogradnja setting, "2" by default, is concatenated directly after the
        ' decrypted text to form the connection string.
        Dim DBConnEx As New SqlConnection(Decrypt("LV7[CT?368F[dXB<=397;A0b0R6116_8<?6Q8397ZHD7MC9332HS@@2\A383Yg>c=f2111NA>8LHa117@[b]15E114\^h:5Uf399BX4f[EN101OMSB;Cd36198JNQHc109;3ZFI`F115KZ8O^PA115_>=\GZK113O3P\U0f108F^@73@R346cA4>XR9116;_<BK?b1113427QX`109HWVg26e105HXP?dgD115ch?;a7S108S8AO5J3397NaEb5gB1180I7CIER346d<DFP1d104KM8?T]R114;675:c13449K0h@58349hK1SQ=1352G<2BM::351eeJSaG\351E`:H;81359EB[IU[W373d=?VXbC110gN`JQf6105dMHIGL<1164<]B2CG105JA]DeTO397CYNDT_L108L>hMe:I3325H9=ZMJ367CWT4Lg43970=@Qh1;116F@`9Mc?3979fPZ[Y^108NFN6EDU111Y\S6F>f103RU2QVf8361O^PA_>=116\GZKO3P111\U0fF^@10973@RcA4105>XR9;_<115BK?b3421087QX`HWV397g26eHXP118?dgDch?359;a7SS8A380O5J3NaE101b5gB0I7114CIERd<D115FP1dKM8105?T]R;671155:c19K0116h@58hK1332SQ=1G<2383BM::eeJ101SaG\E`:399H;81EB[117IU[Wd=?114VXbCgN`105JQf6dMH116IGL<4<]121B2CGJA]332DeTOCYN373DT_LL>h110Me:I5H9102=ZMJCWT1114Lg40=@361Qh1;F@`3849Mc?9fP114Z[Y^NFN1176EDUY\S1016F>fRU2359QVf8O^P385A_>=\GZ115KO3P\U0101fF^@73@114RcA4>XR3329;_<BK?373b3427QX368`HWVg26361eHXP?dg109Dch?;a7115SS8AO5J1153NaEb5g113B0I7CIE108Rd<DFP1116dKM8?T]111R;675:c10919K0h@53598hK1SQ=3801G<2BM:397:eeJSaG115\E`:H;81151EB[IU[119Wd=?VXb111CgN`JQf1146dMHIGL100<4<]B2C361GJA]DeT356OCYNDT_380LL>hMe:352I5H9=ZM102JCWT4Lg35140=@Qh1103;F@`9Mc105?9fPZ[Y355^NFN6ED111UY\S6F>375fRU2QVf3598O^PA_>367=\GZKO3111P\U0fF^110@73@RcA1104>XR9;_101<BK?b3439927QX`HW116Vg26eHX332P?dgDch384?;a7SS8105AO5J3Na109Eb5gB0I1017CIERd<111DFP1dKM1178?T]R;611675:c19K361") + GetSetting(myEXEname, "Param", "TimeOUTNadogradnja", "2"))
        poruka_radim(True, "", "")
        Dim myVerzijeUpdApp(2) As String
        Dim iVerzijaApp As Integer = 0
        Dim mVerzijaApp As Integer = 0
        Dim rVerzijaApp As Integer = 0
        ' The running assembly's major, minor and build are the baseline; revision is never
        ' compared.
        Dim mACTmajor = My.Application.Info.Version.Major
        Dim mACTminor = My.Application.Info.Version.Minor
        Dim mACTbuildV = My.Application.Info.Version.Build

        Try
            If DBConnEx.State = ConnectionState.Open Then DBConnEx.Close()
            Try
                DBConnEx.Open()
            Catch exec As Exception
                If DBConnEx.State = ConnectionState.Open Then DBConnEx.Close()
                SaveSetting(myEXEname, "Param", "TimeOutProvjere", 5)
                If RazlicitaVerzijaNaIstojBazi = True Then
                    moj_msgbox(My.Resources.NE_MOGU_SE_SPOJITI_NA_SERVER_Z, My.Resources.NADOGRADNJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    moj_msgbox(My.Resources.NA_ISTOJ_BAZI_PODATAKA_SU_PRIM + vbCrLf + vbCrLf + My.Resources.ZBOG_NEMOGUĆNOSTI_AŽURIRANJA_N, My.Resources.AŽURIRANJE_APLIKACIJE, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    poruka_radim(False, My.Resources.GASIM_APLIKACIJU, "")
                    My.Application.DoEvents()
                    End
                End If
                Exit Sub
            End Try


            Dim dtMyLic As DataTable = New DataTable
            Dim cmd As New SqlCommand
            ' A CommandTimeout of 0 lets these queries run with no time limit.
            cmd.CommandTimeout = 0
            cmd.Connection = DBConnEx
            ' The licence row must exist; if the query returns no row, the code further down shows
            ' a message and ends the process.
            cmd.CommandText = "Select TOP 1 * from LicData where IDLicence=" & IDlicence
            dtMyLic.Load(cmd.ExecuteReader)

            Dim dt As DataTable = New DataTable
            Dim cmd2 As New SqlCommand
            cmd2.CommandTimeout = 0
            cmd2.Connection = DBConnEx
            ' Only the newest SmartUpd row by Datum for this application is compared; with no row
            ' there is nothing to compare and the method returns quietly.
            cmd2.CommandText = "Select TOP 1 * from SmartUpd where Aplikacija=@Aplikacija order by Datum desc"
            cmd2.Parameters.AddWithValue("@Aplikacija", If(NazivApp, ""))
            dt.Load(cmd2.ExecuteReader)

            If dtMyLic.Rows.Count = 0 Then
                If DBConnEx.State = ConnectionState.Open Then DBConnEx.Close()
                moj_msgbox(My.Resources.DOŠLO_JE_DO_SISTEMSKE_POGREŠKE _
                           & vbNewLine & My.Resources.NASTAVAK_RADA_NIJE_MOGUĆ _
                           & vbNewLine & vbNewLine & My.Resources.MOLIMO_VAS_KONTAKTIRAJTE_SERVI, "SmartPOS", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End
            End If
            If dt.Rows.Count = 0 Then
                If DBConnEx.State = ConnectionState.Open Then DBConnEx.Close()
                Exit Sub
            End If

            UpdatePath = dt.Rows(0)("UpdatePath")
            ' Verzija must have at least three dot-separated parts, converted implicitly to
            ' Integer, so "3.12.7" gives 3, 12, 7. A value such as "3.12" throws on index 2 and
            ' lands in the outer Catch.
            myVerzijeUpdApp = Split(dt.Rows(0)("Verzija"), ".")
            iVerzijaApp = myVerzijeUpdApp(0)
            mVerzijaApp = myVerzijeUpdApp(1)
            rVerzijaApp = myVerzijeUpdApp(2)

            ' Compares major, then minor, then build. Server 3.12.7 against running 3.12.5 takes
            ' the third branch, so an update exists. Server 3.11.9 against running 3.12.0 matches
            ' no branch, so there is none.
            If iVerzijaApp > mACTmajor Then
                UpdateExist = True
            ElseIf iVerzijaApp = mACTmajor And mVerzijaApp > mACTminor Then
                UpdateExist = True
            ElseIf iVerzijaApp = mACTmajor And mVerzijaApp = mACTminor And rVerzijaApp > mACTbuildV Then
                UpdateExist = True
            End If

            If UpdateExist = True Then
                ' A release dated in the future is not yet in effect, so nothing is offered until
                ' Datum passes.
                If Now < dt.Rows(0)("Datum") Then
                    If DBConnEx.State = ConnectionState.Open Then DBConnEx.Close()
                    Exit Sub
                End If

                ' The licence command is reused, now with a parameter. It first looks for the row
                ' matching the running version; if one is found, only rows dated after it are
                ' listed, otherwise every row for the application is listed, newest first.
                cmd.Parameters.AddWithValue("@Aplikacija", If(NazivApp, ""))
                cmd.CommandText = "Select * from SmartUpd where Aplikacija=@Aplikacija and Verzija='" & mACTmajor & "." & mACTminor & "." & mACTbuildV & "'"
                dtVerzijaAktualna.Load(cmd.ExecuteReader)
                If dtVerzijaAktualna.Rows.Count = 0 Then
                    cmd.CommandText = "Select * from SmartUpd where Aplikacija=@Aplikacija order by Datum desc"
                    dtNoveAplikacije.Load(cmd.ExecuteReader)
                Else
                    cmd.CommandText = "Select * from SmartUpd where Aplikacija=@Aplikacija and Datum > '" & Format(dtVerzijaAktualna.Rows(0)("Datum"), "yyyy-MM-dd HH:mm:ss") & "' order by Datum desc"
                    dtNoveAplikacije.Load(cmd.ExecuteReader)
                End If

            Else
                ' With no update, the per-application value under the Vdo key is blanked, so no
                ' notice from an earlier check remains.
                Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Vdo", NazivApp + "Ver", "")
                If DBConnEx.State = ConnectionState.Open Then DBConnEx.Close()
                Exit Sub
            End If
            ' Each newer release adds its date, version, Opis text and a separator line, newest
            ' first, to the text shown in the form.
            For i = 0 To dtNoveAplikacije.Rows.Count - 1
                ObavijestText += Format(dtNoveAplikacije.Rows(i)("Datum"), "dd.MM.yyyy") & My.Resources._Verzija0 & dtNoveAplikacije.Rows(i)("Verzija") & " )" & vbNewLine &
                dtNoveAplikacije.Rows(i)("Opis") & vbNewLine & "-------------------------------------------------------------------------------------------------------------------------------" &
                vbNewLine & vbNewLine
            Next
            ' Licence flags are cast implicitly from the row; a NULL in any of these columns
            ' throws and is handled by the outer Catch.
            Dim JelObavezno As Boolean = dtMyLic.Rows(0)("Upgrade")
            UpgrObavezan = dtMyLic.Rows(0)("ObavezanUpgrade")
            Adminuser = dtMyLic.Rows(0)("AdminUser")
            Adminpwd = dtMyLic.Rows(0)("AdminPwd")
            bolDomena = dtMyLic.Rows(0)("Domena")
            DomainName = dtMyLic.Rows(0)("DomenaNaziv")
            NarezMinuta = dtMyLic.Rows(0)("TimeOutProvjere")
            ' The server's interval replaces the local TimeOutProvjere, so the throttle at the top
            ' follows the licence settings on the next call.
            SaveSetting(myEXEname, "Param", "TimeOutProvjere", NarezMinuta)
            ObavijestUpdate = dtMyLic.Rows(0)("ObavijestUpdate")

            If iVerzijaApp > mACTmajor Then
                UpdateExist = True
            ElseIf iVerzijaApp = mACTmajor And mVerzijaApp > mACTminor Then
                UpdateExist = True
            ElseIf iVerzijaApp = mACTmajor And mVerzijaApp = mACTminor And rVerzijaApp > mACTbuildV Then
                UpdateExist = True
            End If


            ' The registry notice follows ObavijestUpdate only, whether or not the upgrade is
            ' required.
            If ObavijestUpdate = True Then
                Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Vdo", NazivApp + "Ver", My.Resources.POSTOJI_NOVIJA_VERZIJA_APLIKAC0)
            Else
                Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Vdo", NazivApp + "Ver", "")
            End If

            ' When Upgrade is false, the form appears only if both ObavijestUpdate and
            ' PrikaziFormuNoveVerzije are true, and btnNadogradnja is disabled, so the form is
            ' purely informational.
            If JelObavezno = False Then
                If ObavijestUpdate = True Then
                    If DBConnEx.State = ConnectionState.Open Then DBConnEx.Close()
                    If PrikaziFormuNoveVerzije = True Then
                        frmUpgradeApp.btnKraj.Enabled = True
                        frmUpgradeApp.btnNadogradnja.Enabled = False
                        frmUpgradeApp.txtObavijest.Text = ObavijestText
                        frmUpgradeApp.chkDomena.Checked = bolDomena
                        frmUpgradeApp.lblDomenaNaziv.Text = DomainName
                        frmUpgradeApp.lblAdminUser.Text = Adminuser
                        frmUpgradeApp.lblAdminPwd.Text = Adminpwd
                        frmUpgradeApp.lblUpdatePath.Text = UpdatePath
                        frmUpgradeApp.ShowDialog()
                    End If
                    Exit Sub
                Else
                    If DBConnEx.State = ConnectionState.Open Then DBConnEx.Close()
                    Exit Sub
                End If
            Else
                ' When ObavezanUpgrade is true, btnKraj is disabled, so upgrading is the only
                ' button left enabled on the form.
                If UpgrObavezan = True Then 'neki iznimni slučajevi
                    frmUpgradeApp.btnKraj.Enabled = False
                    frmUpgradeApp.btnNadogradnja.Enabled = True
                    frmUpgradeApp.txtObavijest.Text = ObavijestText
                    frmUpgradeApp.chkDomena.Checked = bolDomena
                    frmUpgradeApp.lblDomenaNaziv.Text = DomainName
                    frmUpgradeApp.lblAdminUser.Text = Adminuser
                    frmUpgradeApp.lblAdminPwd.Text = Adminpwd
                    frmUpgradeApp.lblUpdatePath.Text = UpdatePath
                    frmUpgradeApp.ShowDialog()
                ElseIf JelObavezno = True Then
                    ' When Upgrade is true but not ObavezanUpgrade, both buttons are enabled and
                    ' the user may choose either.
                    frmUpgradeApp.btnKraj.Enabled = True
                    frmUpgradeApp.btnNadogradnja.Enabled = True
                    frmUpgradeApp.txtObavijest.Text = ObavijestText
                    frmUpgradeApp.chkDomena.Checked = bolDomena
                    frmUpgradeApp.lblDomenaNaziv.Text = DomainName
                    frmUpgradeApp.lblAdminUser.Text = Adminuser
                    frmUpgradeApp.lblAdminPwd.Text = Adminpwd
                    frmUpgradeApp.lblUpdatePath.Text = UpdatePath
                    frmUpgradeApp.ShowDialog()
                End If

            End If

            ' In the Upgrade branch the connection stays open while the modal form is shown and is
            ' closed only here, after ShowDialog returns.
            If DBConnEx.State = ConnectionState.Open Then DBConnEx.Close()
        Catch ex As Exception
            ' Any exception, including bad version text or NULL licence columns, ends with a
            ' generic upgrade-error message and closes the connection.
            moj_msgbox(My.Resources.GREŠKA_PRI_NADOGRADNJI0, My.Resources.NADOGRADNJA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            If DBConnEx.State = ConnectionState.Open Then DBConnEx.Close()
        End Try
    End Sub

End Module
