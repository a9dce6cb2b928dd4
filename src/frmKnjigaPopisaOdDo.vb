' Collects a from/to date range and shows the inventory book entries in that range, read from a
' remote SQL Server. The server to use comes from the local UdaljeneKonekcije table, taken from a
' row whose Centrala is 1. The date buttons and the text boxes keep both dates in dd.MM.yyyy form.
' OK checks the dates, then reads the cost-centre name, the opening row and the entries over one
' connection. It passes the results to frmKnjigaPopisa, shows that form and closes this one.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Data.SqlClient

Public Class frmKnjigaPopisaOdDo

    ''' <summary>
    ''' Removes the border and clips the window to a rounded rectangle at a fixed 567 by 315 size.
    ''' </summary>
    Private Sub frmKnjigaPopisaOdDo_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim x As GraphicsPath

        FormBorderStyle = Windows.Forms.FormBorderStyle.None

        Me.Height = 315
        Me.Width = 567
        ' Each corner is a 90-degree arc inside a 40 by 40 box, so the corner radius is 20. The
        ' path joins each segment to the next, so the outline stays continuous.
        x = New GraphicsPath
        x.StartFigure()
        x.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        x.AddLine(40, 0, Me.Width - 40, 0)
        x.AddArc(New Rectangle(Me.Width - 40, 0, 40, 40), -90, 90)
        x.AddLine(Me.Width, 40, Me.Width, Me.Height - 40)
        x.AddArc(New Rectangle(Me.Width - 40, Me.Height - 40, 40, 40), 0, 90)
        x.AddLine(Me.Width - 40, Me.Height, 40, Me.Height)
        x.AddArc(New Rectangle(0, Me.Height - 40, 40, 40), 90, 90)
        x.CloseFigure()
        ' The region is built from the path when it is created, so the path can be disposed
        ' straight after.
        Me.Region = New Region(x)
        x.Dispose()

    End Sub

    ''' <summary>
    ''' Goes back to the functions menu form and closes this dialog.
    ''' </summary>
    Private Sub btnNazad_Click(sender As Object, e As EventArgs) Handles btnNazad.Click
        frmOstaleFunkcije.Show()
        Close()
    End Sub

    Private Sub btnOd_Click(sender As Object, e As EventArgs) Handles btnOd.Click
        ' The picked date is passed through IzrDatum and rewritten as dd.MM.yyyy, which is the
        ' ten-character form that btnOK_Click requires.
        txtOd.Text = frmKolicina.NumDatum(False, My.Resources.POČETNI_DATUM, False, 0, False, False)
        txtOd.Text = Format(IzrDatum(txtOd.Text), "dd.MM.yyyy")
    End Sub

    Private Sub btnDo_Click(sender As Object, e As EventArgs) Handles btnDo.Click
        txtDo.Text = frmKolicina.NumDatum(False, My.Resources.ZAVRŠNI_DATUM, False, 0, False, False)
        txtDo.Text = Format(IzrDatum(txtDo.Text), "dd.MM.yyyy")
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim dtUdaljeneKonekcije As DataTable = Nothing
        Dim connetionString As String = ""
        Dim cnn As SqlConnection
        Dim cmd As SqlCommand
        Dim reader As SqlDataReader
        Dim Donos As Decimal
        Dim NazivMT As String
        Dim Saldo As Decimal
        Dim dtDonos As DataTable
        Dim dtPrenos As DataTable
        Dim dtStavke As DataTable
        Dim ex As Exception
        connetionString = ""
        ' The first query tells "no remote connections at all" apart from "none marked as
        ' central", so each case gets its own message.
        dtUdaljeneKonekcije = SelectResult("Select * from UdaljeneKonekcije", False, Nothing)
        If dtUdaljeneKonekcije.Rows.Count = 0 Then
            moj_msgbox(My.Resources.PARAMETRI_KONEKCIJA_NISU_POSTA, My.Resources.KNJIGA_POPISA, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        dtUdaljeneKonekcije = SelectResult("Select * from UdaljeneKonekcije where Centrala = 1", False, Nothing)
        If dtUdaljeneKonekcije.Rows.Count = 0 Then
            moj_msgbox(My.Resources.U_TABLICI_UdaljeneKonekcije_NE & vbCrLf + vbCrLf + My.Resources.ZOVITE_SERVIS0 + vbCrLf + vbCrLf + My.Resources.NE_MOGU_PRIKAZATI_KNJIGU_POPIS, My.Resources.KNJIGA_POPISA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Port 0 leaves out the port. For example, server srv with port 1433 gives "Data
        ' Source=srv,1433", while port 0 gives "Data Source=srv". Only the first central row is
        ' used.
        connetionString = "Data Source=" & dtUdaljeneKonekcije.Rows(0).Item("Server") & IIf(dtUdaljeneKonekcije.Rows(0).Item("Port") = 0, "", "," & dtUdaljeneKonekcije.Rows(0).Item("Port")) & ";Initial Catalog=" & dtUdaljeneKonekcije.Rows(0).Item("Baza") & ";Persist Security Info=True;User ID=" & dtUdaljeneKonekcije.Rows(0).Item("KorisnickoIme") & ";Password=" & dtUdaljeneKonekcije.Rows(0).Item("Lozinka") & ";Connect Timeout=10"


        cnn = New SqlConnection(connetionString)
        cmd = New SqlCommand("", cnn)
        ' A CommandTimeout of 0 lets the queries below run with no time limit. The 10-second limit
        ' applies only to opening the connection.
        cmd.CommandTimeout = 0
        Try
            cnn.Open()
            ' Each date must have exactly ten characters, matching the dd.MM.yyyy form written by
            ' the date buttons and LostFocus handlers.
            If Len(txtOd.Text) <> 10 Then
                Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_OD)
                Exit Sub
            End If
            If Len(txtDo.Text) <> 10 Then
                Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_DO)
                Exit Sub
            End If
            If Not IsNumeric(txtOd.Text) Then
                Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_OD)
                Exit Sub
            End If
            If Not IsNumeric(txtDo.Text) Then
                Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_DO)
                Exit Sub
            End If
            ' The progress indicator started here is switched off with True on every later exit:
            ' no entries, success, or an exception.
            poruka_radim(False, "", "")
            Application.DoEvents()
            NazivMT = ""
            ' @MT is read from the saved MT setting, with "0" as the default. It stays on the
            ' command and is reused by all three queries, so it is added only once.
            cmd.Parameters.AddWithValue("@MT", GetSetting(myEXEname, "Param", "MT", "0"))
            cmd.CommandText = "Select NazivMT from MT where MT=@MT"
            dtDonos = New DataTable
            reader = cmd.ExecuteReader
            dtDonos.Load(reader)
            reader.Close()
            reader = Nothing
            If dtDonos.Rows.Count = 0 Then
                NazivMT = ""
            Else
                NazivMT = dtDonos.Rows(0).Item("NazivMT")
            End If
            Donos = 0
            Saldo = 0
            ' .Date removes the time part, so both bounds of the BETWEEN are midnight of the
            ' chosen days.
            cmd.Parameters.AddWithValue("@Od", Convert.ToDateTime(txtOd.Text).Date)
            cmd.Parameters.AddWithValue("@Do", Convert.ToDateTime(txtDo.Text).Date)
            cmd.CommandText = " Select RB,Datum,NazivDokumenta,BrojDokumenta,Zaduzenje,Razduzenje,Saldo from KnjigaPopisa " & _
                              " where MT=@MT and Godina=0 and Datum between @Od and @Do"
            dtDonos = New DataTable
            reader = cmd.ExecuteReader
            dtDonos.Load(reader)
            reader.Close()
            reader = Nothing
            ' The first Godina = 0 row in the range supplies the carried-forward amount from
            ' Zaduzenje and the balance from Razduzenje. With no such row, both stay 0.
            If dtDonos.Rows.Count > 0 Then
                Donos = dtDonos.Rows(0).Item("Zaduzenje")
                Saldo = dtDonos.Rows(0).Item("Razduzenje")
            End If
            ' Entries are limited to the year of DatumZBO() and ordered by date, then RB, so the
            ' grid shows them in posting order.
            cmd.CommandText = " Select RB,Datum,NazivDokumenta,BrojDokumenta,Zaduzenje,Razduzenje,Saldo from KnjigaPopisa " & _
                              " where MT = @MT And Godina = " & Year(DatumZBO()) & " and Datum between @Od and @Do order by Datum, RB "
            dtStavke = New DataTable
            reader = cmd.ExecuteReader
            dtStavke.Load(reader)
            reader.Close()
            reader = Nothing
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
            ' With no entries the indicator is switched off and this dialog stays open, with no
            ' message shown.
            If dtStavke.Rows.Count = 0 Then
                poruka_radim(True, "", "")
                Exit Sub
            End If
            ' Fills the default instance of frmKnjigaPopisa, shows it, and then closes this
            ' dialog.
            frmKnjigaPopisa.lblNazivMT.Text = NazivMT
            frmKnjigaPopisa.lblDonos.Text = Donos
            frmKnjigaPopisa.lblSaldo.Text = Saldo
            frmKnjigaPopisa.dgv.DataSource = dtStavke
            poruka_radim(True, "", "")
            frmKnjigaPopisa.Show()
            Close()
        Catch ex
            ' The connection is closed here and again in Finally, so it ends up closed whether or
            ' not an error occurs.
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_PREGLEDU_KNJIGE_POP & vbCrLf & vbCrLf & ex.Message, My.Resources.KNJIGA_POPISA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        Finally
            cnn.Close()
        End Try

    End Sub

    Private Sub txtOd_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOd.KeyDown
        ' Key code 13 is Enter. It is turned into a Tab so that focus moves on to the next
        ' control.
        If e.KeyCode = 13 Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtOd_LostFocus(sender As Object, e As EventArgs) Handles txtOd.LostFocus
        ' On leaving the field, whatever was typed is rewritten through IzrDatum into dd.MM.yyyy.
        txtOd.Text = Format(IzrDatum(txtOd.Text), "dd.MM.yyyy")
    End Sub

    Private Sub txtDo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDo.KeyDown
        If e.KeyCode = 13 Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtDo_LostFocus(sender As Object, e As EventArgs) Handles txtDo.LostFocus
        txtDo.Text = Format(IzrDatum(txtDo.Text), "dd.MM.yyyy")
    End Sub

End Class
