''' <summary>
''' Tax refund on a retail receipt of this till: the receipt is found by year and number, its VAT
''' (MPRPorezi, VrstaPoreza 0) is refunded once (PovratPoreza, key MT and IDRacuna) under the
''' next Z, where the X/Z reports pick it up, and the refund slip is printed (IspisPovrataPoreza).
''' </summary>
Public Class frmPovratPoreza

    ''' <summary>
    ''' This holds the MPRGlava ID of the receipt found, or 0 while none is found; btnPovrat_Click
    ''' does nothing while it is 0.
    ''' </summary>
    Private mIDRacuna As Long = 0
    ''' <summary>
    ''' This holds the VAT total of that receipt, which is written as IznosPovrata.
    ''' </summary>
    Private mIznosPoreza As Decimal = 0

    Private Sub frmPovratPoreza_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            For Each ctl As Control In Me.Controls
                If TypeOf ctl Is Label Then
                    ctl.ForeColor = Color.MidnightBlue
                ElseIf TypeOf ctl Is Button Then
                    ctl.BackColor = Color.LightSteelBlue
                    ctl.ForeColor = Color.MidnightBlue
                End If
            Next
        End If
        ' Setting the year raises ValueChanged, which already runs Ocisti; the explicit call also
        ' covers an unchanged value.
        nudGodina.Value = Year(DatumZBO())
        Ocisti()
    End Sub

    Private Sub frmPovratPoreza_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then btnNazad_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Every search and every change of number or year passes through here, so a refund can only
    ''' follow a successful search for the values now shown.
    ''' </summary>
    Private Sub Ocisti()
        mIDRacuna = 0
        mIznosPoreza = 0
        lblDatumRacuna.Text = ""
        lblIznosPoreza.Text = Format(0, "#,##0.00")
        lblStatus.Text = ""
        btnPovrat.Enabled = False
    End Sub

    Private Sub btnBrRacuna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrRacuna.Click
        ' Assigning the number clears the previous result through ValueChanged before the search
        ' runs.
        nudBrRacuna.Value = frmKolicina.Num(False, My.Resources.Broj_računa, False, 0D, False, False, False, -1L, -1D, True)
        btnTrazi_Click(sender, e)
    End Sub

    Private Sub nudBrRacuna_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBrRacuna.ValueChanged, nudGodina.ValueChanged
        Ocisti()
    End Sub

    Private Sub btnTrazi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrazi.Click
        Ocisti()
        Dim mMT As Integer = CInt(Val(GetSetting(myEXEname, "Param", "MT", "0")))
        Try
            ' A receipt is identified by MT, till, year and number, and only the first matching
            ' row is used.
            Dim cmd As New SqlClient.SqlCommand("Select ID, Datum from MPRGlava where MT=@MT and Kasa=@Kasa and Godina=@Godina and BrRacuna=@BrRacuna", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@MT", mMT)
            cmd.Parameters.AddWithValue("@Kasa", CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
            cmd.Parameters.AddWithValue("@Godina", CInt(nudGodina.Value))
            cmd.Parameters.AddWithValue("@BrRacuna", CLng(nudBrRacuna.Value))
            Dim dt As New DataTable
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            da.Fill(dt)
            If dt.Rows.Count = 0 Then
                lblStatus.Text = "RAČUN NE POSTOJI !"
                Exit Sub
            End If
            mIDRacuna = dt.Rows(0)("ID")
            lblDatumRacuna.Text = Format(dt.Rows(0)("Datum"), "dd.MM.yyyy HH:mm")

            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@ID", mIDRacuna)
            ' Only VrstaPoreza 0 lines count, and isnull gives 0 when there are none. For example,
            ' lines of 12.50 and 3.75 give 16.25.
            cmd.CommandText = "Select isnull(sum(IznosPoreza),0) from MPRPorezi where VrstaPoreza=0 and ID=@ID"
            mIznosPoreza = cmd.ExecuteScalar
            lblIznosPoreza.Text = Format(mIznosPoreza, "#,##0.00")

            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@MT", mMT)
            cmd.Parameters.AddWithValue("@ID", mIDRacuna)
            ' An earlier refund is detected by MT and receipt ID, whatever till made it.
            cmd.CommandText = "Select count(*) from PovratPoreza where MT=@MT and IDRacuna=@ID"
            If cmd.ExecuteScalar > 0 Then
                lblStatus.Text = "POREZ ZA OVAJ RAČUN JE VEĆ VRAĆEN !"
                Exit Sub
            End If
            ' A receipt without VAT is shown but cannot be refunded. On any error above, the
            ' button stays disabled because only this line enables it.
            btnPovrat.Enabled = mIznosPoreza > 0
        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.Povrat_poreza, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnPovrat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPovrat.Click
        If mIDRacuna = 0 Then Exit Sub
        ' The default answer is No.
        If moj_msgbox(My.Resources.Jeste_li_sigurni, My.Resources.Povrat_poreza, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then Exit Sub

        Dim mMT As Integer = CInt(Val(GetSetting(myEXEname, "Param", "MT", "0")))
        ' The year comes from DatumZBO, not from the receipt, so a refund for an older receipt is
        ' counted among the current year's refunds.
        Dim mGodina As Integer = Year(DatumZBO())
        Try
            ' RBPovrata is computed inside the insert as the highest number for this MT and year
            ' plus 1: existing 1 to 4 gives 5, and the first refund of a year gives 1.
            Dim cmd As New SqlClient.SqlCommand("INSERT INTO PovratPoreza (MT, Kasa, IDRacuna, Godina, RBPovrata, Z, Datum, IznosPovrata, Operater, Napomena) " &
                                                "VALUES (@MT, @Kasa, @IDRacuna, @Godina, (Select isnull(max(RBPovrata),0)+1 from PovratPoreza where MT=@MT and Godina=@Godina), " &
                                                "@Z, @Datum, @IznosPovrata, @Operater, @Napomena)", myConnection, mTransaction)
            cmd.Parameters.AddWithValue("@MT", mMT)
            cmd.Parameters.AddWithValue("@Kasa", CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))))
            cmd.Parameters.AddWithValue("@IDRacuna", mIDRacuna)
            cmd.Parameters.AddWithValue("@Godina", mGodina)
            ' Refunds belong to the Z not closed yet, the one the X/Z reports read.
            cmd.Parameters.AddWithValue("@Z", Zadnji_Z(mGodina) + 1)
            cmd.Parameters.AddWithValue("@Datum", Now)
            cmd.Parameters.AddWithValue("@IznosPovrata", mIznosPoreza)
            cmd.Parameters.AddWithValue("@Operater", myID)
            cmd.Parameters.AddWithValue("@Napomena", txtNapomena.Text)
            cmd.ExecuteNonQuery()

            ' The row already exists before printing, so if printing fails the catch skips Ocisti,
            ' and a new search will report the refund as done.
            IspisPovrataPoreza(mIDRacuna)
            LOG(mMT, CInt(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))), My.Resources.Povrat_poreza & " " & nudBrRacuna.Value & "/" & nudGodina.Value)
            Ocisti()
            lblStatus.Text = "POREZ VRAĆEN !"
            txtNapomena.Clear()
        Catch ex As Exception
            moj_msgbox(ex.Message, My.Resources.Povrat_poreza, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnNapomena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNapomena.Click
        txtNapomena.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub btnNazad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNazad.Click
        frmIzbornik.Show()
        Me.Close()
    End Sub

End Class
