' Handles the opening, resizing, Escape key and closing of a form whose main grid is dgvGlave. On
' load, it sizes and centres the form, binds cboKonobar to a query result, and shows, hides,
' labels and colours controls from GetSetting values, DozvolaOK results and a read_opt value.
' Escape and btnOK both go through btnOK_Click, which opens the next form and closes this one.
' btnOK_Click reads chkFunk before Me.Close runs, so it sees the value before the FormClosed
' handler resets it to False.
Partial Public Class frmMojiRacuni_1024
    Inherits System.Windows.Forms.Form

    Private Sub frmMojiRacuni_1024_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        chkFunk.Checked = False
    End Sub

    Private Sub frmMojiRacuni_1024_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                ' Escape behaves like btnOK, so the same NacinRada and chkFunk rules choose the
                ' next form; any exception raised on the way is caught and dropped here.
                btnOK_Click(sender, e)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Sub Rezolucija()
        ' Below a width of 1366 the form keeps its designer size and column widths.
        If RezolucijaW < 1366 Then Exit Sub


        Me.Width = 1366

        dgvGlave.Columns("Broj").Width = 175
        dgvGlave.Columns("Sat").Width = 200
        dgvGlave.Columns("Stol").Width = 230
        dgvGlave.Columns("Iznos").Width = 250

        ' This centres the form in the primary work area; for example, a 1920-wide area gives a
        ' Left of (1920 - 1366) / 2 = 277.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

    End Sub

    Private Sub frmMojiRacuni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Rezolucija()

        cboVrsta.SelectedIndex = 0
        Dim dtOperateri As DataTable

        ' UNION adds one row with ID 0 ahead of the real operators and removes duplicates, so an
        ' operator with many RacuniG rows is listed only once; operators with no RacuniG row are
        ' left out.
        dtOperateri = SelectResult("Select 0 as ID, '_SVI BLAGAJNICI' as Ime from Operateri union " &
                                   "select Operateri.ID, ImeOperatera from Operateri inner join RacuniG on Operateri.id=RacuniG.Operater order by Ime", False, Nothing)


        cboKonobar.ValueMember = "ID"
        cboKonobar.DisplayMember = "Ime"
        cboKonobar.DataSource = dtOperateri

        cboKonobar.Visible = DozvolaOK(257, myID, False)
        cboVrsta.Visible = DozvolaOK(257, myID, False)

        PanelIznos.Visible = DozvolaOK(268, myID, False)

        ' The lower group is shown only when the option is not "0" and Tag is set; otherwise the
        ' upper group grows to fill the space.
        If read_opt(1, 226, False) = "0" Or IsNothing(Me.Tag) Then
            gb_stavke.Visible = False
            gb_glave.Height = 600
            lblStavkeRacuna.Visible = False
        Else
            gb_stavke.Visible = True
            dgvGlave.Height = 300
            lblStavkeRacuna.Visible = True
        End If

        If GetSetting(myEXEname, "Param", "NacinRada", "0") = "2" Then
            lblEsc.Visible = True
        Else
            lblEsc.Visible = False
        End If
        dgvGlave.Columns("Broj").Visible = True

        ' The Play column and WMP are shown together, and Operater and cboVrsta shrink to make
        ' room for them.
        If GetSetting(myEXEname, "Param", "PovezanoSTelCentralom", "0") = "1" Then
            dgvGlave.Columns("Play").Visible = True
            dgvGlave.Columns("Operater").Width = 320
            cboVrsta.Size = New System.Drawing.Size(279, 32)
            WMP.Visible = True
        Else
            dgvGlave.Columns("Play").Visible = False
            dgvGlave.Columns("Operater").Width = 400
            cboVrsta.Size = New System.Drawing.Size(490, 32)
            WMP.Visible = False
        End If


        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And KasaPrebacena = False Then
            btnVirman.Text = My.Resources.PROMJENI_PLAĆANJE

            ' The string setting is compared with the number 6. Any other value hides btnKopija
            ' and btnR1, while 6 keeps them and relabels btnR1.
            If Not (GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = 6) Then
                btnKopija.Visible = False
                btnR1.Visible = False
            Else
                btnR1.Text = "Pošalji u fiskalni printer"
            End If
        Else
            btnVirman.Text = My.Resources.VIRMAN
        End If

        ' The default here is "1", unlike the "0" default used earlier, so a missing NacinRada
        ' leaves the colours unchanged.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            ' Only top-level controls and the direct children of group boxes and panels are
            ' recoloured; the late-bound forecolor calls rely on Object typing.
            For Each ctrl As Object In Me.Controls
                If TypeOf ctrl Is Label Or TypeOf ctrl Is Button Or TypeOf ctrl Is CheckBox Then
                    ctrl.forecolor = Color.MidnightBlue
                ElseIf TypeOf ctrl Is GroupBox Or TypeOf ctrl Is Panel Then
                    For Each grbctrl As Object In ctrl.controls
                        grbctrl.forecolor = Color.MidnightBlue
                    Next
                End If
            Next

            btnStorno.UseVisualStyleBackColor = True
            chkKonobar_Placanje.UseVisualStyleBackColor = True
            btnKopija.UseVisualStyleBackColor = True
            btnR1.UseVisualStyleBackColor = True
            btnVirman.UseVisualStyleBackColor = True
            btnOK.UseVisualStyleBackColor = True
            gb_glave.BackColor = Color.LightSteelBlue
            GroupBox3.BackColor = Color.LightSteelBlue
            PanelIznos.BackColor = Color.LightSteelBlue
            dgvGlave.Columns("Stol").Visible = False
            dgvGlave.Columns("Iznos").Width = 276
        End If

        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            btnVratiNaStol.Visible = False
        ElseIf GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And KasaPrebacena = False Then
            btnVratiNaStol.Visible = False
        Else
            btnVratiNaStol.Visible = True
        End If


    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Mode "0" returns to frmIzbornik; otherwise chkFunk chooses between the two other forms.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            frmIzbornik.Show()
            Me.Close()
        Else
            If Not chkFunk.Checked Then
                frmOstaleFunkcije.Show()
                Me.Close()
            Else
                frmKasaUgo_1024.Show()
                Me.Close()

            End If
        End If


        End Sub




End Class
