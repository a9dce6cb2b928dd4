''' <summary>
''' Lists this register's invoices that still have no JIR and sends them again for fiscalization. On
''' load, ProvjeriKolicinuNePoslanihRacuna queries the unsent invoices into the shared mTable and
''' shows how many there are. A mouse-up on btnOK checks the internet connection and then runs
''' PosaljiRacuneUPoreznu. That method walks mTable row by row, calls the country's fiscal routine
''' and counts successes and failures in two labels. It then runs the query again to refresh the
''' total. The Drzava setting picks the path each time: "0" uses FiscalRacun and the RH query, "2"
''' uses FiscalRacunSLO and the SLO query, and any other value runs neither branch.
''' </summary>
Public Class frmNeposlaniFiskalniRacuni
    ''' <summary>
    ''' Filled only by ProvjeriKolicinuNePoslanihRacuna and read by PosaljiRacuneUPoreznu, so a send
    ''' always works on the rows from the latest check. It stays Nothing when Drzava matches neither
    ''' country branch on the first check.
    ''' </summary>
    Private mTable As DataTable = Nothing

    Private Sub PosaljiRacuneUPoreznu()
        Try
            lblStatus.Visible = True
            ' Maximum is the row count, but Value is set to the zero-based index. With 4 rows the
            ' bar shows 0, 1, 2, 3 and is then reset to 0.
            prog.Maximum = mTable.Rows.Count
            prog.Value = 0
            prog.Visible = True
            ' Everything runs on the UI thread, so DoEvents is what lets the label and bar repaint
            ' between invoices.
            My.Application.DoEvents()

            For i = 0 To mTable.Rows.Count - 1
                prog.Value = i
                ' Each invoice waits half a second, so 10 invoices take at least five seconds plus
                ' the sending time.
                Threading.Thread.Sleep(500)
                ' Shows the 1-based position, e.g. "3 / 10" while the third of ten rows is sent.
                lblStatus.Text = My.Resources.Šaljem_račune_u_poreznu_upravu & i + 1 & " / " & mTable.Rows.Count
                My.Application.DoEvents()
                ' Drzava is read again for every row. A row is sent and counted only when the
                ' value is "0" or "2"; any other value skips it without touching either counter.
                If GetSetting(modPCKasa.myEXEname, "Param", "Drzava", "0") = "0" Then 'RH
                    ' Rows with Zakljuceni = 1 come from the MPRGlava part of the query and get
                    ' True plus an empty string as the last argument. RacuniG rows get False plus
                    ' their IDOrg as text. The third argument is True in both cases.
                    If FiscalRacun(mTable.Rows(i).Item("ID"), mTable.Rows(i).Item("ZKI"), True, IIf(mTable.Rows(i).Item("Zakljuceni") = 1, True, False), IIf(mTable.Rows(i).Item("Zakljuceni") = 1, "", mTable.Rows(i).Item("IDOrg").ToString)) = True Then
                        lblPoslanotxt.Visible = True
                        lblPoslano.Visible = True
                        ' VB converts the label text "0" to a number, adds 1 and stores "1". This
                        ' needs the label to hold numeric text, which Load and btnOK set.
                        lblPoslano.Text = lblPoslano.Text + 1
                        My.Application.DoEvents()
                    Else
                        lblNePoslanotxt.Visible = True
                        lblNePoslano.Visible = True
                        lblNePoslano.Text = lblNePoslano.Text + 1
                        My.Application.DoEvents()
                    End If
                ElseIf GetSetting(modPCKasa.myEXEname, "Param", "Drzava", "0") = "2" Then 'SLO
                    ' The Slovene routine gets only the invoice ID and the Zakljuceni flag; ZKI
                    ' and IDOrg are not passed.
                    If FiscalRacunSLO(mTable.Rows(i).Item("ID"), IIf(mTable.Rows(i).Item("Zakljuceni") = 1, True, False)) = True Then
                        lblPoslanotxt.Visible = True
                        lblPoslano.Visible = True
                        lblPoslano.Text = lblPoslano.Text + 1
                        My.Application.DoEvents()
                    Else
                        lblNePoslanotxt.Visible = True
                        lblNePoslano.Visible = True
                        lblNePoslano.Text = lblNePoslano.Text + 1
                        My.Application.DoEvents()
                    End If
                End If
            Next

            ' Runs only when the whole loop finishes. On an exception the bar and status label
            ' stay visible.
            lblStatus.Visible = False
            prog.Value = 0
            prog.Visible = False
            My.Application.DoEvents()

            'pozovi provjeru da provjeris da li je sve poslano
            Me.ProvjeriKolicinuNePoslanihRacuna()

        Catch ex As Exception
            ' Any exception ends up here, including the one raised when mTable is Nothing. The
            ' loop stops at that row, and the counters keep the totals reached so far.
            modPCKasa.moj_msgbox(My.Resources.GREŠKA_PRI_NAKNADNOM_SLANJU_RA + vbNewLine & vbNewLine & ex.Message, My.Resources.NAKNADNO_SLANJE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' On load, the form may be recoloured, the check fills mTable, and the counters are hidden and
    ''' set to zero before any send.
    ''' </summary>
    Private Sub frmNeposlaniFiskalniRacuni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Eventualna promjena boje u zavisnosti od filijale
        If (GetSetting(modPCKasa.myEXEname, "Param", "NacinRada", "1") = "0") Then
            Me.BackColor = System.Drawing.Color.LightSteelBlue
            For Each control As Object In Me.Controls
                If TypeOf (control) Is Label Or TypeOf (control) Is Button Or TypeOf (control) Is CheckBox Then
                    control.forecolor = Color.MidnightBlue
                ElseIf TypeOf (control) Is GroupBox Then
                    For Each gbControl As Object In control.controls
                        gbControl.forecolor = Color.MidnightBlue
                    Next
                End If
            Next
        End If

        'Generisi ZKI ako si u RH
        If GetSetting(modPCKasa.myEXEname, "Param", "Drzava", "0") = "0" Then modPCKasa.NaknadnoKreirajZKI()

        ' Must run before the first send because it is the only place that fills mTable.
        Me.ProvjeriKolicinuNePoslanihRacuna()
        Me.lblNePoslano.Visible = False
        Me.lblNePoslanotxt.Visible = False
        Me.lblPoslano.Visible = False
        Me.lblPoslanotxt.Visible = False
        Me.prog.Visible = False

        ' Zero gives the increments in PosaljiRacuneUPoreznu a numeric starting text.
        Me.lblNePoslano.Text = 0
        Me.lblPoslano.Text = 0
    End Sub

    Private Sub ProvjeriKolicinuNePoslanihRacuna()
        Dim provjeraVrstePlacanja As String = ""
        Dim rs As DataTable = Nothing
        ' Payment types flagged SlanjeUPU=1 become an OR list of their IDs. When none are flagged,
        ' a fallback fragment excluding Vrsta 2 to 5 is used instead.
        rs = modPCKasa.SelectResult("Select ID from VrstePlacanja where SlanjeUPU=1 order by ID", False, Nothing)

        ' Each fragment opens a parenthesis, and the queries close it by appending "
        ' VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1)". IDs 3, 7, 9 give " (VrstePlacanja.ID =
        ' 3 or VrstePlacanja.ID = 7 or VrstePlacanja.ID = 9 or ", so the test reads (ID=3 or ID=7
        ' or ID=9 or Vrsta=0 or Vrsta=1).
        If rs.Rows.Count > 0 Then
            For i = 0 To rs.Rows.Count - 1
                ' A single row such as ID 5 gives " (VrstePlacanja.ID = 5 or " at once and leaves
                ' the loop, because the first-row branch below would not add the trailing " or ".
                If rs.Rows.Count = 1 Then
                    provjeraVrstePlacanja = " (VrstePlacanja.ID = " & rs.Rows(i).Item("ID") & " or "
                    Exit For
                ElseIf i = 0 Then
                    provjeraVrstePlacanja = " (VrstePlacanja.ID = " & rs.Rows(i).Item("ID")
                ElseIf i = rs.Rows.Count - 1 Then
                    provjeraVrstePlacanja = provjeraVrstePlacanja & " or VrstePlacanja.ID = " & rs.Rows(i).Item("ID") & " or "
                Else
                    provjeraVrstePlacanja = provjeraVrstePlacanja & " or VrstePlacanja.ID = " & rs.Rows(i).Item("ID")
                End If
            Next
        Else
            ' The fallback ends with " and (", so the appended Vrsta tests form a second group. A
            ' payment must pass both the exclusion and Vrsta 0 or 1.
            provjeraVrstePlacanja = " (VrstePlacanja.Vrsta <> 2 and VrstePlacanja.Vrsta <> 3 and VrstePlacanja.Vrsta <> 4 and VrstePlacanja.Vrsta <> 5) and ("
        End If

        'Ima fiskalizacije u RH
        If GetSetting(modPCKasa.myEXEname, "Param", "Drzava", "0") = "0" Then

            ' Both RH selects filter on the current MT and BrKase settings, an empty JIR, a ZKI
            ' that is neither empty nor '$', a lower date bound and the payment fragment. RacuniG
            ' rows carry Zakljuceni 0 and their own IDOrg; MPRGlava rows carry 1 and -1. The
            ' setting values are concatenated straight into the SQL text.
            If GetSetting(modPCKasa.myEXEname, "Param", "Prepaid", "0") = "0" Then
                mTable = modPCKasa.SelectResult("Select RacuniG.ID, RacuniG.ZKI, 0 as Zakljuceni, RacuniG.IDOrg" & _
                                              " from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.MT=" & GetSetting(modPCKasa.myEXEname, "Param", "MT", "0") & " and RacuniG.Kasa=" & GetSetting(modPCKasa.myEXEname, "Param", "BrKase", "0") & _
                                              " and RacuniG.JIR = '' and RacuniG.ZKI <> '' and RacuniG.ZKI <> '$' and RacuniG.Datum >='2013-01-01 00:00:00' and " & provjeraVrstePlacanja & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1)" & _
                                              " UNION " & _
                                              "Select MPRGlava.ID, MPRGlava.ZKI, 1 as Zakljuceni, -1 as IDOrg" & _
                                              " from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRGlava.MT=" & GetSetting(modPCKasa.myEXEname, "Param", "MT", "0") & " and MPRGlava.Kasa=" & GetSetting(modPCKasa.myEXEname, "Param", "BrKase", "0") & _
                                              " and MPRGlava.JIR = '' and MPRGlava.ZKI <> '' and MPRGlava.ZKI <> '$' and MPRGlava.Datum >='2013-01-01 00:00:00' and " & provjeraVrstePlacanja & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1)", False, Nothing)
            Else
                ' When Prepaid is not "0", the same two selects also run for the register number
                ' BrKaseInt, giving four UNION parts.
                mTable = modPCKasa.SelectResult("Select RacuniG.ID, RacuniG.ZKI, 0 as Zakljuceni, RacuniG.IDOrg" & _
                                              " from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.MT=" & GetSetting(modPCKasa.myEXEname, "Param", "MT", "0") & " and RacuniG.Kasa=" & GetSetting(modPCKasa.myEXEname, "Param", "BrKase", "0") & _
                                              " and RacuniG.JIR = '' and RacuniG.ZKI <> '' and RacuniG.ZKI <> '$' and RacuniG.Datum >='2013-01-01 00:00:00' and " & provjeraVrstePlacanja & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1)" & _
                                              " UNION " & _
                                              "Select MPRGlava.ID, MPRGlava.ZKI, 1 as Zakljuceni, -1 as IDOrg" & _
                                              " from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRGlava.MT=" & GetSetting(modPCKasa.myEXEname, "Param", "MT", "0") & " and MPRGlava.Kasa=" & GetSetting(modPCKasa.myEXEname, "Param", "BrKase", "0") & _
                                              " and MPRGlava.JIR = '' and MPRGlava.ZKI <> '' and MPRGlava.ZKI <> '$' and MPRGlava.Datum >='2013-01-01 00:00:00' and " & provjeraVrstePlacanja & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1)" & _
                                              " UNION " & _
                                              "Select RacuniG.ID, RacuniG.ZKI, 0 as Zakljuceni, RacuniG.IDOrg" & _
                                              " from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.MT=" & GetSetting(modPCKasa.myEXEname, "Param", "MT", "0") & " and RacuniG.Kasa=" & GetSetting(modPCKasa.myEXEname, "Param", "BrKaseInt", "0") & _
                                              " and RacuniG.JIR = '' and RacuniG.ZKI <> '' and RacuniG.ZKI <> '$' and RacuniG.Datum >='2013-01-01 00:00:00' and " & provjeraVrstePlacanja & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1)" & _
                                              " UNION " & _
                                              "Select MPRGlava.ID, MPRGlava.ZKI, 1 as Zakljuceni, -1 IDOrg" & _
                                              " from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRGlava.MT=" & GetSetting(modPCKasa.myEXEname, "Param", "MT", "0") & " and MPRGlava.Kasa=" & GetSetting(modPCKasa.myEXEname, "Param", "BrKaseInt", "0") & _
                                              " and MPRGlava.JIR = '' and MPRGlava.ZKI <> '' and MPRGlava.ZKI <> '$' and MPRGlava.Datum >='2013-01-01 00:00:00' and " & provjeraVrstePlacanja & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1)", False, Nothing)
            End If

            'Ima fiskalizacije u Sloveniji
        ElseIf GetSetting(modPCKasa.myEXEname, "Param", "Drzava", "0") = "2" Then
            ' Slovenia has no Prepaid variant. The ZKI test here admits any non-null ZKI, so
            ' invoices without a ZKI are selected as well.
            mTable = modPCKasa.SelectResult("Select RacuniG.ID, RacuniG.ZKI, 0 as Zakljuceni, RacuniG.IDOrg" & _
                                              " from RacuniG inner join RacuniP on RacuniG.ID = RacuniP.ID inner join VrstePlacanja on RacuniP.IDPlacanja = VrstePlacanja.ID where RacuniG.MT=" & GetSetting(modPCKasa.myEXEname, "Param", "MT", "0") & " and RacuniG.Kasa=" & GetSetting(modPCKasa.myEXEname, "Param", "BrKase", "0") & _
                                              " and RacuniG.JIR = '' and (RacuniG.ZKI <> '' or RacuniG.ZKI = '') and RacuniG.Datum >= '2015-12-30 00:00:00' and " & provjeraVrstePlacanja & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1)" & _
                                              " UNION " & _
                                              "Select MPRGlava.ID, MPRGlava.ZKI, 1 as Zakljuceni, -1 IDOrg" & _
                                              " from MPRGlava inner join MPRPlacanja on MPRGlava.ID = MPRPlacanja.ID inner join VrstePlacanja on MPRPlacanja.IDPlacanja = VrstePlacanja.ID where MPRGlava.MT=" & GetSetting(modPCKasa.myEXEname, "Param", "MT", "0") & " and MPRGlava.Kasa=" & GetSetting(modPCKasa.myEXEname, "Param", "BrKase", "0") & _
                                              " and MPRGlava.JIR = '' and (MPRGlava.ZKI <> '' or MPRGlava.ZKI = '') and MPRGlava.Datum >= '2015-12-30 00:00:00' and " & provjeraVrstePlacanja & " VrstePlacanja.Vrsta=0 or VrstePlacanja.Vrsta=1)", False, Nothing)

        End If

        ' The Nothing check covers the first call when Drzava matched neither branch and mTable
        ' was never assigned.
        If mTable IsNot Nothing AndAlso mTable.Rows.Count > 0 Then
            Me.lblPoruka.Text = My.Resources.POSTOJE + mTable.Rows.Count.ToString + My.Resources._NE_POSLANIH_RAČUNA
            My.Application.DoEvents()
        Else
            ' When nothing is pending, the module-level _prvi_nefiskalizirani_racun is reset to a
            ' fixed DateSerial value.
            _prvi_nefiskalizirani_racun = DateSerial(2000, 1, 1)
            Me.lblPoruka.Text = My.Resources.SVI_RAČUNI_SU_USPJEŠNO_POSLANI
            My.Application.DoEvents()
        End If
    End Sub

    Private Sub btnOK_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOK.MouseUp
        Try
            ' The buttons are disabled during the batch because the DoEvents calls inside the loop
            ' would otherwise let a second click restart it or close the form mid-loop.
            If modPCKasa.HaveInternetConnection = True Then
                Me.btnIzlaz.Enabled = False
                Me.btnOK.Enabled = False
                ' The counters are zeroed on each click, so they show only this run's results.
                Me.lblNePoslano.Text = 0
                Me.lblPoslano.Text = 0
                Me.PosaljiRacuneUPoreznu()
                ' This is reached even when sending fails, because PosaljiRacuneUPoreznu catches
                ' its own exceptions.
                Me.btnIzlaz.Enabled = True
                Me.btnOK.Enabled = True
            Else
                modPCKasa.moj_msgbox(My.Resources.KONEKCIJA_NA_INTERNET_NIJE_MOG, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            'ex -> izjednačeno sa general exception ako nema pronadjene internet veze
        End Try
    End Sub
    Private Sub btnIzlaz_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnIzlaz.MouseUp
        Me.Close()
    End Sub
    Private Sub btnOK_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOK.ClickButtonArea
    End Sub
    Private Sub btnIzlaz_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnIzlaz.ClickButtonArea
    End Sub

End Class
