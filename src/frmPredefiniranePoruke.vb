''' <summary>
''' Maintains the PredefPoruke table through one grid and one editor. On load every row is read into
''' dgv1, and clicking a grid row copies that row into txtPoruka, the four checkboxes and nudID. The
''' value in nudID decides what the buttons do: 0 means btnSpremi inserts a new row, and any other
''' value means it updates, or btnBrisi deletes, the row with that ID. Every write runs on the
''' shared myConnection and mTransaction, then reloads the grid. btnNoviUnos, btnSpremi and btnBrisi
''' are switched on and off in fixed patterns, so only one edit path is open at a time.
''' </summary>
Public Class frmPredefiniranePoruke
    Private Sub txtPoruka_GotFocus(sender As Object, e As System.EventArgs) Handles txtPoruka.GotFocus
        ' The pale yellow marks the field that has focus, and selecting the whole text lets typing
        ' replace the old message. LostFocus sets the colour back to white.
        txtPoruka.BackColor = Color.FromArgb(255, 255, 192)
        txtPoruka.Select(0, Len(txtPoruka.Text))
    End Sub

    Private Sub txtPoruka_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPoruka.KeyDown
        ' Enter sends a Tab, so focus moves to the next control in tab order. Each checkbox
        ' repeats this, so a keyboard user can step through the fields.
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtPoruka_LostFocus(sender As Object, e As System.EventArgs) Handles txtPoruka.LostFocus
        txtPoruka.BackColor = Color.White
    End Sub

    Private Sub txtPoruka_TextChanged(sender As Object, e As System.EventArgs) Handles txtPoruka.TextChanged

    End Sub

    Private Sub chkHrana_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkHrana.CheckedChanged

    End Sub

    Private Sub chkHrana_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles chkHrana.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub chkPice_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkPice.CheckedChanged

    End Sub

    Private Sub chkPice_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles chkPice.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub chkOstalo_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkOstalo.CheckedChanged

    End Sub

    Private Sub chkOstalo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles chkOstalo.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub frmPredefiniranePoruke_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        UcitajPredefPoruke()
    End Sub
    Private Sub UcitajPredefPoruke()
        Try
            Dim dt As DataTable
            ' The column list must keep the names ID, Poruka, Hrana, Pice, Ostalo and
            ' OtvaranjeStola, because dgv1_Click reads the cells by these names.
            dt = SelectResult("Select ID,Poruka,Hrana,Pice,Ostalo,OtvaranjeStola from PredefPoruke order by ID", False, Nothing)
            dgv1.DataSource = dt
            ' After the reload no row looks picked until the user clicks one.
            dgv1.ClearSelection()

            ' This is the idle state: only btnNoviUnos is enabled. nudID is not reset here, so it
            ' keeps the last ID that was loaded or saved.
            btnNoviUnos.Enabled = True
            btnSpremi.Enabled = False
            btnBrisi.Enabled = False
            btnNoviUnos.Focus()
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_PRIKAZU_PREDEFINIRA + vbCrLf + ex.Message, My.Resources.PREDEFINIRANE_PORUKE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    ''' <summary>
    ''' Setting nudID to 0 makes the next btnSpremi_Click take the INSERT branch. The checkboxes are
    ''' not cleared, so they keep whatever states they had before.
    ''' </summary>
    Private Sub btnNoviUnos_Click(sender As System.Object, e As System.EventArgs) Handles btnNoviUnos.Click
        txtPoruka.Clear()
        btnNoviUnos.Enabled = False
        btnSpremi.Enabled = True
        btnBrisi.Enabled = False
        txtPoruka.Focus()
        nudID.Value = 0
    End Sub

    Private Sub btnSpremi_Click(sender As System.Object, e As System.EventArgs) Handles btnSpremi.Click
        ' An empty message stops the save before any command is built.
        If Len(txtPoruka.Text) = 0 Then
            SmartPOS.Poruka(My.Resources.UNESITE_PORUKU)
            My.Application.DoEvents()
            txtPoruka.Focus()
            Exit Sub
        End If
        Dim cmd As SqlClient.SqlCommand
        Dim strSQL As String
        strSQL = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        Try
            ' For example, after clicking the grid row with ID 7, nudID is 7 and the statement
            ' becomes an UPDATE ending in "where ID = 7". After btnNoviUnos, nudID is 0 and the
            ' statement is an INSERT.
            If nudID.Value = 0 Then
                ' Each checkbox is written into the SQL text as a literal 1 or 0. Only the message
                ' text is passed as a parameter.
                strSQL = " INSERT INTO PredefPoruke ( Poruka, Hrana, Pice, Ostalo,OtvaranjeStola ) " _
                        & "Values ( @Poruka," & _
                        IIf(chkHrana.Checked = True, 1, 0) & "," & _
                        IIf(chkPice.Checked = True, 1, 0) & "," & _
                        IIf(chkOstalo.Checked = True, 1, 0) & "," & _
                        IIf(chkOtvStola.Checked = True, 1, 0) & _
                        ")"
            Else
                strSQL = " UPDATE PredefPoruke SET Poruka = @Poruka," & _
                         " Hrana = " & IIf(chkHrana.Checked = True, 1, 0) & "," & _
                         " Pice = " & IIf(chkPice.Checked = True, 1, 0) & "," & _
                         " Ostalo = " & IIf(chkOstalo.Checked = True, 1, 0) & "," & _
                         " OtvaranjeStola = " & IIf(chkOtvStola.Checked = True, 1, 0) & _
                         " where ID = " & nudID.Value
            End If
            cmd.CommandText = strSQL
            cmd.Parameters.AddWithValue("@Poruka", txtPoruka.Text)
            cmd.ExecuteNonQuery()

            txtPoruka.Clear()

            btnNoviUnos.Enabled = True
            btnSpremi.Enabled = False
            btnBrisi.Enabled = False
            btnNoviUnos.Focus()

            ' The reload sets the buttons back to the idle state, repeating the step just above.
            UcitajPredefPoruke()
            SmartPOS.Poruka(My.Resources.PODACI_SNIMLJENI0)
            My.Application.DoEvents()
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_UNOSU_PREDEFINIRANI + vbCrLf + ex.Message, My.Resources.PREDEFINIRANE_PORUKE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub dgv1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv1.CellContentClick

    End Sub

    Private Sub dgv1_Click(sender As Object, e As System.EventArgs) Handles dgv1.Click
        If dgv1.RowCount = 0 Then Exit Sub

        Try
            ' Values are copied from the first selected row. Any exception, such as no row being
            ' selected or a cell that cannot convert, is caught and ignored, so the buttons keep
            ' their earlier state.
            nudID.Value = dgv1.SelectedRows(0).Cells("ID").Value
            txtPoruka.Text = dgv1.SelectedRows(0).Cells("Poruka").Value
            chkHrana.Checked = dgv1.SelectedRows(0).Cells("Hrana").Value
            chkPice.Checked = dgv1.SelectedRows(0).Cells("Pice").Value
            chkOstalo.Checked = dgv1.SelectedRows(0).Cells("Ostalo").Value
            chkOtvStola.Checked = dgv1.SelectedRows(0).Cells("OtvaranjeStola").Value
            btnNoviUnos.Enabled = False
            btnSpremi.Enabled = True
            btnBrisi.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnBrisi_Click(sender As System.Object, e As System.EventArgs) Handles btnBrisi.Click
        ' An ID of 0 means no stored row is loaded, so there is nothing to delete.
        If nudID.Value = 0 Then Exit Sub
        ' Button2 is the default here, so pressing Enter answers No and does not delete.
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.BRISANJE0, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.No Then Exit Sub
        Try
            Dim cmd As SqlClient.SqlCommand
            Dim strSQL As String
            strSQL = ""
            cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)

            strSQL = " DELETE from PredefPoruke where ID=" & nudID.Value

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            txtPoruka.Clear()

            btnNoviUnos.Enabled = True
            btnSpremi.Enabled = False
            btnBrisi.Enabled = False
            btnNoviUnos.Focus()

            UcitajPredefPoruke()
            SmartPOS.Poruka(My.Resources.PODACI_OBRISANI)
            My.Application.DoEvents()
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_BRISANJU_PREDEFINIR + ex.Message, My.Resources.BRISANJE_PREDEF_PORUKE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnOdustani_Click(sender As System.Object, e As System.EventArgs) Handles btnOdustani.Click
        ' frmOstaleFunkcije is shown before this form closes, so the user returns to that form.
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ' Whatever frmTipkovnica.ABC returns replaces the whole message text.
        txtPoruka.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub btnUcitajUslugu_Click(sender As System.Object, e As System.EventArgs) Handles btnUcitajUslugu.Click
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.PREDEFINIRANE_PORUKE, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub

        Dim cmd As SqlClient.SqlCommand
        Dim strSQL As String
        strSQL = ""
        cmd = New SqlClient.SqlCommand("", myConnection, mTransaction)
        ' A CommandTimeout of 0 lets each insert wait with no time limit while the loop runs.
        cmd.CommandTimeout = 0

        ' This call is paired with poruka_radim(True, ...), which runs after the loop on success
        ' and in the Catch on failure.
        poruka_radim(False, "", "")
        My.Application.DoEvents()

        Try
            Dim dt As DataTable
            dt = Nothing
            dt = SelectResult("Select * from Artikli where vrsta=1 order by ID", False, Nothing)
            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    ' Each Artikli row with vrsta=1 becomes one message with Ostalo=1 and the
                    ' other flags set to 0. For example, three such rows give three inserts.
                    ' Existing messages are not checked, so running this again inserts the same
                    ' names again.
                    strSQL = "INSERT INTO PredefPoruke (Poruka,Hrana,Pice,Ostalo,OtvaranjeStola) Values (@Poruka,0,0,1,0)"
                    cmd.CommandText = strSQL
                    ' The same command object is reused on every pass. Clearing its parameters
                    ' stops a second @Poruka from being added on the next row.
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@Poruka", dt.Rows(i).Item("Naziv").ToString())
                    cmd.ExecuteNonQuery()
                Next
            End If
            UcitajPredefPoruke()
            poruka_radim(True, "", "")
            SmartPOS.Poruka(My.Resources.PORUKE_USPJEŠNO_UČITANE)
            My.Application.DoEvents()
        Catch ex As Exception
            poruka_radim(True, "", "")
            moj_msgbox(My.Resources.GREŠKA_PRI_UČITAVANJU_USLUGE_U + vbCrLf + vbCrLf + ex.Message, My.Resources.PREDEFINIRANE_PORUKE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub chkOtvStola_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkOtvStola.CheckedChanged

    End Sub

    Private Sub chkOtvStola_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles chkOtvStola.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub
End Class
