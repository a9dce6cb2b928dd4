''' <summary>
''' Shows the fiscal day that is currently open for the point set by the MT setting, and lets the
''' user close it or leave the form. Load and Activated both clip the window to a rounded rectangle
''' and fill the counter, date, opening time and opening user from the Z row with Otvoreno=1. Load
''' also disables closing when ZBO_Z returns 0. The close button and F4 call
''' zatvaranje_fiskalnog_dana with the shown date. The cancel button and Escape reopen a form chosen
''' by the NacinRada setting and then close this one.
''' </summary>
Public Class frmZatvaranjeDana
    '*********Funkcija za zaobljene krajeve forme
    ' Defines the region for the form to be created  
    Private Sub frmZatvaranjeDana_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Dim buff As New System.Drawing.Drawing2D.GraphicsPath
        buff.StartFigure()
        ' Each corner arc is drawn in a 120-pixel square, giving a 60-pixel radius. Within one
        ' figure, GraphicsPath joins each added segment to the end of the previous one.
        buff.AddArc(New Rectangle(0, 0, 120, 120), 180, 90)
        buff.AddLine(120, 0, Me.Width - 120, 0)
        buff.AddArc(New Rectangle(Me.Width - 120, 0, 120, 120), -90, 90)
        buff.AddLine(Me.Width, 120, Me.Width, Me.Height - 120)
        buff.AddArc(New Rectangle(Me.Width - 120, Me.Height - 120, 120, 120), 0, 90)
        buff.AddLine(Me.Width - 120, Me.Height, 120, Me.Height)
        buff.AddArc(New Rectangle(0, Me.Height - 120, 120, 120), 90, 90)
        buff.CloseFigure()
        ' The shape is built from the current Width and Height, so it matches the form's size at
        ' this moment. Load builds the same path.
        Me.Region = New Region(buff)
        'popunjavam val podataka
        Try
            ' The open Z row is read again each time the form is activated. If no row matches, or
            ' the MT setting is not numeric, the exception is swallowed and the controls keep
            ' their previous values.
            Dim rstData As DataTable = SelectResult("Select * from Z where MT=" & System.Convert.ToInt32(GetSetting(MyEXEname, "Param", "MT", "0")) & " and Otvoreno=1", False, Nothing)
            dtpDatumZ.Value = rstData.Rows(0).Item("Datum")
            nudBrojacZ.Value = rstData.Rows(0).Item("Z")
            dtpVrijemeOtvaranja.Value = rstData.Rows(0).Item("DatumOtvaranja")
            lblUserOtvaranja.Text = rstData.Rows(0).Item("UserOtvaranja")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnOdustani_Click(sender As System.Object, e As System.EventArgs) Handles btnOdustani.Click
        ' A NacinRada of "2" returns to frmLoginUGO and "0" returns to frmIzbornik. Any other
        ' value, including the default "1", opens frmOstaleFunkcije only when nudForma is 1. The
        ' form closes in every case.
        If GetSetting(MyEXEname, "Param", "NacinRada", "1") = "2" Then
            frmLoginUGO.Show()
        ElseIf GetSetting(MyEXEname, "Param", "NacinRada", "1") = "0" Then
            frmIzbornik.Show()
        Else
            If Me.nudForma.Value = 1 Then
                frmOstaleFunkcije.Show()
            End If
        End If
        Me.Close()
    End Sub

    Private Sub frmZatvaranjeDana_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try

            'F4  - handlam i u keydown-u
            If e.KeyCode = System.Windows.Forms.Keys.F4 Then
                ' F4 and Escape run the same handlers as the two buttons.
                btnZatvori_Click(sender, e)
            ElseIf e.KeyCode = Keys.Escape Then
                btnOdustani_Click(sender, e)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmZatvaranjeDana_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Dim buff As New System.Drawing.Drawing2D.GraphicsPath
        buff.StartFigure()
        buff.AddArc(New Rectangle(0, 0, 120, 120), 180, 90)
        buff.AddLine(120, 0, Me.Width - 120, 0)
        buff.AddArc(New Rectangle(Me.Width - 120, 0, 120, 120), -90, 90)
        buff.AddLine(Me.Width, 120, Me.Width, Me.Height - 120)
        buff.AddArc(New Rectangle(Me.Width - 120, Me.Height - 120, 120, 120), 0, 90)
        buff.AddLine(Me.Width - 120, Me.Height, 120, Me.Height)
        buff.AddArc(New Rectangle(0, Me.Height - 120, 120, 120), 90, 90)
        buff.CloseFigure()
        Me.Region = New Region(buff)

        ' Mode "0" uses a lighter background, with transparent buttons over it.
        If GetSetting(MyEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            btnOdustani.BackColor = Color.Transparent
            btnZatvori.BackColor = Color.Transparent
        End If

        ' With no NacinRada setting stored, this check reads it as 1, like the check above, and
        ' hides the shortcut labels.
        If GetSetting(MyEXEname, "Param", "NacinRada", "1") = "2" Or GetSetting(MyEXEname, "Param", "NacinRada", "1") = "0" Then
            lblEsc.Visible = True
            lblF4.Visible = True
        Else
            lblEsc.Visible = False
            lblF4.Visible = False
        End If


        'brojac dana po fiskalnoj blagajni
        Try
            ' When ZBO_Z returns 0 for this MT, no open day is shown. The counter is set to 0,
            ' both pickers are set to the current time, and closing is blocked.
            If ZBO_Z(CInt(GetSetting(MyEXEname, "Param", "MT", "0"))) = 0 Then
                lblPoruka.Visible = True
                nudBrojacZ.Value = 0
                dtpDatumZ.Value = Now()
                dtpVrijemeOtvaranja.Value = Date.Now
                btnZatvori.Enabled = False
            Else
                lblPoruka.Visible = False
                ' Only the first row is used, so if several rows have Otvoreno=1, the others are
                ' ignored.
                Dim rstData As DataTable = SelectResult("Select * from Z where MT=" & System.Convert.ToInt32(GetSetting(MyEXEname, "Param", "MT", "0")) & " and Otvoreno=1", False, Nothing)
                nudBrojacZ.Value = rstData.Rows(0).Item("Z")
                dtpDatumZ.Value = rstData.Rows(0).Item("Datum")
                ' dtpVrijemeOtvaranja takes only dates from its designer MinDate (2000) on;
                ' earlier ones throw into the catch.
                dtpVrijemeOtvaranja.Value = rstData.Rows(0).Item("DatumOtvaranja")
                lblUserOtvaranja.Text = rstData.Rows(0).Item("UserOtvaranja")
                btnZatvori.Enabled = True
            End If
            ' These fields are shown but not edited. If an exception is thrown before this point,
            ' they keep their designer state.
            nudBrojacZ.Enabled = False
            dtpDatumZ.Enabled = False
            dtpVrijemeOtvaranja.Enabled = False

        Catch ex As Exception
            ' Before the error box, poruka_radim is called only when a pnl_radim form is open.
            If Application.OpenForms.OfType(Of pnl_radim).Any Then poruka_radim(True, "", "")
            moj_msgbox(My.Resources.Greška5 & vbCrLf & ex.Message, My.Resources.Zatvaranje_dana, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnZatvori_Click(sender As Object, e As EventArgs) Handles btnZatvori.Click
        ' The button is disabled only when zatvaranje_fiskalnog_dana returns True, so a failed
        ' close can be tried again.
        If zatvaranje_fiskalnog_dana(dtpDatumZ.Value, False) Then btnZatvori.Enabled = False
    End Sub


End Class
