''' <summary>
''' Navigation form for goods and stock tasks: each button or function key opens another form and
''' then closes this one. For the three document buttons it first sets a Tag number and title on
''' frmPrimka, and for Tag 3 it also hides its supplier controls. The NacinRada registry setting,
''' read with GetSetting, decides where Escape and btnKraj return and whether Load switches to a
''' compact, recoloured layout. btnKreirajPocetnoStanje checks the database and asks for a year. It
''' then looks in InventuraG for existing opening states of warehouse types 'U' and 'T', asks for
''' confirmation and creates only the missing ones.
''' </summary>
Public Class frmRobno

    Private Sub btnPrimka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrimka.Click
        ' Tag and title are set on frmPrimka before Show, so they are already in place when it
        ' appears; the F2 key in frmRobno_KeyDown repeats this same setup.
        frmPrimka.lblNazivDokumenta.Tag = 1
        frmPrimka.lblNazivDokumenta.Text = My.Resources.PRIMKA_ZA_ROBU
        frmPrimka.Show()
        Me.Close()
    End Sub

    Private Sub btnOtpis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOtpis.Click
        ' Tag 3 is the only document kind that hides the supplier label, button and numeric field;
        ' the F3 key repeats this block.
        frmPrimka.lblNazivDokumenta.Tag = 3
        frmPrimka.lblNazivDokumenta.Text = My.Resources.OTPIS_ROBE
        frmPrimka.lblDobavljac.Visible = False
        frmPrimka.btnDobavljac.Visible = False
        frmPrimka.nudDobavljac.Visible = False
        frmPrimka.Show()
        Me.Close()
    End Sub

    Private Sub btnPovrat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPovrat.Click
        ' Tag 2 uses the POVRAT_ROBE title and leaves the supplier controls as they are; the F4
        ' key repeats it.
        frmPrimka.lblNazivDokumenta.Tag = 2
        frmPrimka.lblNazivDokumenta.Text = My.Resources.POVRAT_ROBE
        frmPrimka.Show()
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        frmNormativi.Show()
        Me.Close()
    End Sub

    Private Sub btnStanjeZaliha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStanjeZaliha.Click
        ' lblSmartPosPlus is set to "1" before showing frmStanjeZaliha; the F5 path in
        ' frmRobno_KeyDown opens the same form without setting it.
        frmStanjeZaliha.lblSmartPosPlus.Text = "1"
        frmStanjeZaliha.Show()
        Me.Close()
    End Sub

    Private Sub btnSkladisnaKartica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkladisnaKartica.Click
        frmSkladisnaKartica.Show()
        Me.Close()
    End Sub

    Private Sub btnKnjigaSanka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKnjigaSanka.Click
        frmKnjigaPrometa_ZakljucnoStanje.Show()
        Me.Close()
    End Sub

    Private Sub btnKnjigaPopisa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKnjigaPopisa.Click
        frmKnjigaPopisaOdDo.Show()
        Me.Close()
    End Sub

    Private Sub frmRobno_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape follows the same rule as btnKraj: NacinRada "0" returns to frmIzbornik, and any
        ' other value, including the default "1" when the setting is absent, returns to
        ' frmOstaleFunkcije.
        If e.KeyCode = Keys.Escape Then
            If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
                frmIzbornik.Show()
                Me.Close()
            Else
                frmOstaleFunkcije.Show()
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2, F3 and F4 duplicate the btnPrimka, btnOtpis and btnPovrat handlers with Tags 1,
            ' 3 and 2, so a change to a document's setup has to be made in both places.
            frmPrimka.lblNazivDokumenta.Tag = 1
            frmPrimka.lblNazivDokumenta.Text = My.Resources.PRIMKA_ZA_ROBU
            frmPrimka.Show()
            Me.Close()
        ElseIf e.KeyCode = Keys.F3 Then
            frmPrimka.lblNazivDokumenta.Tag = 3
            frmPrimka.lblNazivDokumenta.Text = My.Resources.OTPIS_ROBE
            frmPrimka.lblDobavljac.Visible = False
            frmPrimka.btnDobavljac.Visible = False
            frmPrimka.nudDobavljac.Visible = False
            frmPrimka.Show()
            Me.Close()
        ElseIf e.KeyCode = Keys.F4 Then
            frmPrimka.lblNazivDokumenta.Tag = 2
            frmPrimka.lblNazivDokumenta.Text = My.Resources.POVRAT_ROBE
            frmPrimka.Show()
            Me.Close()
        ElseIf e.KeyCode = Keys.F5 Then
            frmStanjeZaliha.Show()
            Me.Close()
        ElseIf e.KeyCode = Keys.F6 Then
            frmSkladisnaKartica.Show()
            Me.Close()
        End If

    End Sub

    Private Sub btnKraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKraj.Click
        ' Same NacinRada test as the Escape branch of frmRobno_KeyDown.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            frmIzbornik.Show()
            Me.Close()
        Else
            frmOstaleFunkcije.Show()
            Me.Close()
        End If
    End Sub

    Private Sub btnAzuriranjeNC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAzuriranjeNC.Click
        frmAzurirajNC.Show()
        Me.Close()
    End Sub

    Private Sub btnAzuriranjeNormativaZaProdanuRobu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAzuriranjeNormativaZaProdanuRobu.Click
        frmAzuriranjeNormativa.Show()
        Me.Close()
    End Sub

    Private Sub frmRobno_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only NacinRada "0" changes the layout: the shortcut labels are shown, the size is fixed
        ' at 479 by 275, btnKraj is moved, and btnKnjigaSanka and two group boxes are hidden; any
        ' other value keeps the designer layout.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Drawing.Color.LightSteelBlue
            'BEGIN -- SAMO ZA PDA
            lblF2.Visible = True
            lblF3.Visible = True
            lblF4.Visible = True
            lblF5.Visible = True
            lblF6.Visible = True
            lblESC.Visible = True
            Me.Height = 275
            Me.Width = 479
            btnKraj.Location = New Point(330, 163)
            btnKraj.BackColor = Drawing.Color.LightSteelBlue
            btnKnjigaSanka.Visible = False
            gbAzuriranje.Visible = False
            gbNormativi.Visible = False
            'END
            For Each cntrl In Me.Controls
                If TypeOf cntrl Is Label Or TypeOf cntrl Is Button Or TypeOf cntrl Is CheckBox Then
                    cntrl.forecolor = Drawing.Color.MidnightBlue
                    cntrl.backcolor = Drawing.Color.Transparent
                ElseIf TypeOf cntrl Is GroupBox Then
                    cntrl.forecolor = Drawing.Color.MidnightBlue
                    For Each gCntrl In cntrl.controls
                        gCntrl.backcolor = Drawing.Color.Transparent
                        gCntrl.forecolor = Drawing.Color.MidnightBlue
                    Next
                End If

            Next
        End If
    End Sub

    Private Sub btnKreirajPocetnoStanje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKreirajPocetnoStanje.Click
        Dim iGodina As Integer
        Dim bPocetnoStanje1 As Boolean = False
        Dim bPocetnoStanje2 As Boolean = False
        Dim dt As DataTable
        Dim odgovor As MsgBoxResult
        Try
            ' A False result for the configured MT and "ULAZ" ends the handler with a message. An
            ' exception from this check is swallowed by the empty Catch, and the flow then
            ' continues as if the check had passed.
            If PotrebnoAzuriratiNC(GetSetting(modPCKasa.myEXEname, "Param", "MT", "0"), "ULAZ") = False Then
                moj_msgbox("NA OVOJ BAZI PODATAKA SE NE RADE ULAZNI DOKUMENTI." & vbNewLine & vbNewLine & "NE MOŽETE KREIRATI POČETNO STANJE.", "POČETNO STANJE", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        ' The entered value is converted with CInt; a result of 0 is treated as cancelling.
        iGodina = CInt(frmKolicina.Num(False, My.Resources.UPIŠITE_GODINU, False, 0D, False, False, False, -1L, -1D, False))

        If iGodina = 0 Then
            Exit Sub
        End If

        bPocetnoStanje1 = False
        bPocetnoStanje2 = False
        Dim str As String = ""
        dt = Nothing
        '***** provjeravamo postojanje pocetnog stanja za UGO *****
        dt = SelectResult(" Select ID from InventuraG where MT=" & CLng(Val(GetSetting(modPCKasa.myEXEname, "Param", "MT", "0"))) & " and Godina=" & iGodina & " and BrInventure = 0 and VrstaInventure=1 and VrstaSkladista='U'", False, Nothing)
        If dt.Rows.Count > 0 Then
            bPocetnoStanje1 = True
        End If

        '***** provjeravamo postojanje pocetnog stanja za trgovacku robu *****
        dt = SelectResult(" Select ID from InventuraG where MT=" & CLng(Val(GetSetting(modPCKasa.myEXEname, "Param", "MT", "0"))) & " and Godina=" & iGodina & " and BrInventure = 0 and VrstaInventure=1 and VrstaSkladista='T'", False, Nothing)
        If dt.Rows.Count > 0 Then
            bPocetnoStanje2 = True
        End If

        ' Example: if only the 'U' row exists, bPocetnoStanje1 is True and bPocetnoStanje2 is
        ' False, so the handler continues and later creates only 'T'.
        If bPocetnoStanje1 And bPocetnoStanje2 Then
            moj_msgbox("POČETNA STANJA ZA UGO I TRG SU VEĆ KREIRANA.", "NAPOMENA", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        str = My.Resources.JESTE_LI_SIGURNI3 & vbNewLine & vbNewLine & My.Resources.KREIRANJE_POČETNOG_STANJA_ZA & iGodina & My.Resources._GODINU
        ' Only an explicit No stops here; any other answer proceeds to creation.
        odgovor = moj_msgbox(str, "SmartPOS", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If odgovor = MsgBoxResult.No Then
            Exit Sub
        End If

        Try
            ' poruka_radim(False, ...) shows the busy message and DoEvents lets it paint before
            ' the work starts; poruka_radim(True, ...) closes it on both the success and Catch
            ' paths.
            poruka_radim(False, My.Resources.KREIRAM_POČETNO_STANJE_ZA & iGodina & My.Resources._GODINU_PRIČEKAJTE, "")
            My.Application.DoEvents()
            '**** kreiramo pocetno stanje UGO ako ono ne postoji *******
            If bPocetnoStanje1 = False Then
                ' The MT setting is passed here as the raw string, while the lookups above
                ' converted it with Val and CLng.
                KreirajPocetnoStanje(GetSetting(modPCKasa.myEXEname, "Param", "MT", "0"), iGodina, "U")
            End If

            '**** kreiramo pocetno stanje trgovacke robe ako ono ne postoji *******
            If bPocetnoStanje2 = False Then
                KreirajPocetnoStanje(GetSetting(modPCKasa.myEXEname, "Param", "MT", "0"), iGodina, "T")
            End If
            poruka_radim(True, "", "")
        Catch ex As Exception
            poruka_radim(True, "", "")
            ' If 'U' was created and 'T' then failed, the 'U' state stays in place; running this
            ' again skips it because the lookups above find it.
            moj_msgbox("POČETNO STANJE NIJE U POTPUNOSTI KREIRANO." & vbNewLine & vbNewLine & ex.Message, "POČETNO STANJE", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
End Class
