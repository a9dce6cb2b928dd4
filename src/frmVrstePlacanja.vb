''' <summary>
''' Maintains the VrstePlacanja table of payment types. The grid lists all rows, and selecting a row
''' copies its values into the edit controls. nudID.Enabled is the shared mode flag: PostaviNoviUnos
''' enables it and proposes the next free ID, which makes btnSpremi_Click run an INSERT, while
''' dgvVrstePlacanja_RowEnter disables it, which makes the same click run an UPDATE of the shown ID.
''' Pictures are stored separately from the other fields: choosing or clearing one writes only the
''' Slika column of the row whose ID is currently in nudID, and CitanjeSlike reads it back on each
''' row change. The form's colours, the picture controls and the form shown on exit all depend on
''' the NacinRada setting.
''' </summary>
Public Class frmVrstePlacanja

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The whole name is replaced by the value frmTipkovnica.ABC returns; nothing of the old
        ' text is kept.
        txtNaziv.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The returned value goes straight into the up-down control, so it must fall within
        ' nudPopust's Minimum and Maximum or the assignment throws.
        nudPopust.Value = frmKolicina.Num(False, My.Resources.POPUST0, False, 0D, False, False, False, -1L, -1D, False)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Same pattern as the discount button. The value is only uniqueness-checked later, when
        ' saving.
        nudIDPlacanjaVanjski.Value = frmKolicina.Num(False, My.Resources.ID_PLAĆANJA_VANJSKI, False, 0D, False, False, False, -1L, -1D, False)
    End Sub

    Private Sub btnPostaviSliku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPostaviSliku.Click

        Dim voResult As Long

        ' Only .jpg and .gif files are offered. The same path is read again later by
        ' SpremanjeSlike.
        OpenFileDialog1.Filter = "slike (*.jpg;*.gif)|*.jpg;*.gif"
        voResult = OpenFileDialog1.ShowDialog()

        If voResult = DialogResult.OK Then
            ' CheckFileExists and CheckPathExists are dialog options rather than the results of a
            ' check. When either one is off, nothing is shown or stored.
            If OpenFileDialog1.CheckFileExists And OpenFileDialog1.CheckPathExists Then
                lblSlika.Text = OpenFileDialog1.FileName
                Dim staraSlika As Image = PictureBox1.Image
                ' The image is drawn into a new Bitmap and the file-backed one is disposed. This
                ' way PictureBox1 holds no lock on the file after the Using block ends.
                Using bmp As New Bitmap(lblSlika.Text)
                    PictureBox1.Image = New Bitmap(bmp)
                End Using
                ' The previous image is released only after it has been replaced, so the picture
                ' box never points at a disposed image.
                If staraSlika IsNot Nothing Then staraSlika.Dispose()

                ' The file is stored against the ID currently in nudID. For a new entry whose row
                ' has not been saved yet, no row has that ID and the UPDATE changes nothing.
                Call SpremanjeSlike(Convert.ToInt32(nudID.Value))

            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the file named in lblSlika into the Slika column as raw bytes. Any error is reported
    ''' in a message box and not passed to the caller.
    ''' </summary>
    Public Sub SpremanjeSlike(ByVal IDPlacanja As Integer)
        Dim upClauseString As String = ""

        Dim conn As SqlClient.SqlConnection = New SqlClient.SqlConnection(myConnection.ConnectionString)
        Dim cmdSlika As SqlClient.SqlCommand
        Dim bytesSlika() As Byte = Nothing
        Dim imageParameter As New SqlClient.SqlParameter("@ImageData", SqlDbType.Image)


        ' An empty label leaves both the command text and the byte array empty. The command still
        ' runs and its failure ends up in the message box.
        If Len(lblSlika.Text) > 0 Then
            upClauseString = "Update VrstePlacanja set Slika = @ImageData where ID=" & IDPlacanja


            bytesSlika = System.IO.File.ReadAllBytes(lblSlika.Text)
        End If

        ' The command is tied to the shared myConnection and mTransaction, not to the local conn.
        ' conn is only opened and closed around the call.
        cmdSlika = New SqlClient.SqlCommand(upClauseString, myConnection, mTransaction)
        ' bytesSlika holds the file's whole contents. A large file is therefore sent to the server
        ' in a single parameter.
        imageParameter.Value = bytesSlika
        cmdSlika.Parameters.Add(imageParameter)

        Try
            conn.Open()
            cmdSlika.ExecuteNonQuery()
        Catch Error1Exception As Exception
            MessageBox.Show(Error1Exception.Message)
        Finally
            conn.Close()

        End Try

    End Sub

    Private Sub btnBrisiSliku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrisiSliku.Click
        ' The on-screen picture and its path are cleared first, even if the database update below
        ' fails.
        PictureBox1.Image = Nothing
        lblSlika.Text = ""

        Dim conn As SqlClient.SqlConnection = New SqlClient.SqlConnection(myConnection.ConnectionString)
        Dim cmdSlika As SqlClient.SqlCommand

        ' Slika is set to an empty value rather than NULL. CitanjeSlike then fails to decode it
        ' and leaves the picture box empty.
        cmdSlika = New SqlClient.SqlCommand("Update VrstePlacanja set Slika = '' where ID=" & nudID.Value, myConnection, mTransaction)

        Try
            conn.Open()
            cmdSlika.ExecuteNonQuery()
        Catch Error1Exception As Exception
            MessageBox.Show(Error1Exception.Message)
        Finally
            conn.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Saves the edit controls either as a new row or over an existing one, depending on
    ''' nudID.Enabled. It first asks for confirmation, then rejects a duplicate external ID, then
    ''' asks for extra confirmation for some kinds.
    ''' </summary>
    Private Sub btnSpremi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpremi.Click
        Dim cmd As SqlClient.SqlCommand
        Dim dtDohvat As DataTable

        Dim sSQL As String

        If moj_msgbox(My.Resources.Jeste_li_sigurni_da_želite_sni1, My.Resources.Vrste_plaćanja, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
            Exit Sub
        End If

        sSQL = ""

        ' The command starts with empty text. Its SQL is set only once the branch below is known.
        cmd = New SqlClient.SqlCommand(sSQL, myConnection, mTransaction)

        ' Looks for another row, with a different ID, that already uses this external ID. For
        ' example, if row 3 has external ID 10, saving row 5 with 10 is refused, while saving row
        ' 3 again with 10 is allowed.
        dtDohvat = SelectResult("Select IDPlacanjaVanjski from VrstePlacanja where IDPlacanjaVanjski = " & nudIDPlacanjaVanjski.Value & " and ID <> " & nudID.Value, False, Nothing)

        If dtDohvat.Rows.Count > 0 Then
            Call moj_msgbox(My.Resources.Vrsta_plaćanja_sa_upisanim_van, My.Resources.Vrste_plaćanja, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ' The whole value is selected and focused so the user can type a replacement straight
            ' away.
            nudIDPlacanjaVanjski.Select(0, Len(nudIDPlacanjaVanjski.Text))
            nudIDPlacanjaVanjski.Focus()
            Exit Sub
        End If

        ' Kinds with index 2 or higher need two Yes answers plus a typed confirmation. Kinds 0 and
        ' 1 skip all of this.
        If cboVrsta.SelectedIndex > 1 Then
            If chkSlanjeUPU.Checked = True Then 'ako je odabrano slanje u PU
                If moj_msgbox(My.Resources.ODABRANA_VRSTA_PLAĆANJA_ĆE_SE_ & vbCrLf & vbCrLf & My.Resources.JESTE_LI_SIGURNI0, My.Resources.OPREZ_VRSTE_PLAĆANJA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                    If moj_msgbox(My.Resources.ODABRANA_VRSTA_PLAĆANJA_ĆE_SE_ & vbCrLf & vbCrLf & My.Resources.UKOLIKO_STE_STVARNO_SIGURNI_PR, My.Resources.OPREZ_VRSTE_PLAĆANJA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                        ' The entered text must equal the literal shown in the prompt. The empty
                        ' Then branch means a match simply falls through to the save.
                        If InputBox(My.Resources.UPIŠITE_TEKST_KOJI_SE_NALAZI_U & vbCrLf & My.Resources.PAZITE_NA_MALA_I_VELIKA_SLOVA & vbCrLf & vbCrLf & "( PoTVrDa )", My.Resources.OPREZ_VRSTE_PLAĆANJA) = "PoTVrDa" Then

                        Else
                            ' With the box ticked, every refusal or wrong entry unticks
                            ' chkSlanjeUPU before leaving. The branch for an unticked box exits
                            ' without changing it.
                            chkSlanjeUPU.Checked = False
                            Poruka(My.Resources.KRIVI_UNOS_TEKSTA)
                            My.Application.DoEvents()
                            Exit Sub
                        End If
                    Else
                        chkSlanjeUPU.Checked = False
                        Exit Sub
                    End If
                Else
                    chkSlanjeUPU.Checked = False
                    Exit Sub
                End If
            Else
                If moj_msgbox(My.Resources.ODABRANA_VRSTA_PLAĆANJA_SE_NEĆ & vbCrLf & vbCrLf & My.Resources.JESTE_LI_SIGURNI0, My.Resources.OPREZ_VRSTE_PLAĆANJA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                    If moj_msgbox(My.Resources.ODABRANA_VRSTA_PLAĆANJA_SE_NEĆ & vbCrLf & vbCrLf & My.Resources.UKOLIKO_STE_STVARNO_SIGURNI_PR, My.Resources.OPREZ_VRSTE_PLAĆANJA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.Yes Then
                        If InputBox(My.Resources.UPIŠITE_TEKST_KOJI_SE_NALAZI_U & vbCrLf & My.Resources.PAZITE_NA_MALA_I_VELIKA_SLOVA & vbCrLf & vbCrLf & "( PoTVrDa )", My.Resources.OPREZ_VRSTE_PLAĆANJA) = "PoTVrDa" Then

                        Else
                            Poruka(My.Resources.KRIVI_UNOS_TEKSTA)
                            My.Application.DoEvents()
                            Exit Sub
                        End If
                    Else

                        Exit Sub
                    End If
                Else

                    Exit Sub
                End If
            End If
        End If

        ' Only kind 3 can keep the deferred-invoicing flag. For any other kind it is cleared
        ' before saving, which matches the box being hidden by cboVrsta_SelectedIndexChanged.
        If cboVrsta.SelectedIndex <> 3 Then
            chk_naknadno_fakturiranje.Checked = False
        End If

        ' An enabled nudID means the form is in new-entry mode, so the row is inserted with the
        ' typed ID. Otherwise the row with that ID is updated.
        If nudID.Enabled = True Then
            Try
                ' Numbers are written as literals, with any comma changed to a dot. For example, a
                ' discount of 12,5 under a comma-decimal culture becomes 12.5 in the SQL. Check
                ' boxes become 1 or 0, the kind is the combo index, and DatumLast is the local
                ' time in yyyy-MM-dd HH:mm:ss form.
                sSQL = " INSERT INTO VrstePlacanja ( " & _
                            "ID," &
                            "Naziv," &
                            "Popust," &
                            "Aktivno," &
                            "IDPlacanjaVanjski," & _
                            "Vrsta," & _
                            "SlanjeUPU," & _
                            "DatumLast," & _
                            "UserLast," &
                            "MultiPlusCard," &
                            "naknadno_fakturiranje," &
                            "moj_caffe_voucher" &
                            ")  VALUES ( " & nudID.Value & ",@Naziv," & Replace(nudPopust.Value, ",", ".") & "," & IIf(chkAktivno.Checked = True, 1, 0) & "," &
                            nudIDPlacanjaVanjski.Value & "," & cboVrsta.SelectedIndex & "," & IIf(chkSlanjeUPU.Checked = True, 1, 0) & ",'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',@UserLast," & IIf(chkMultiPlusCard.Checked = True, 1, 0) & "," & IIf(chk_naknadno_fakturiranje.Checked = True, 1, 0) & "," & Replace(nud_mojcaffe_voucher.Value, ",", ".") & ")"

                cmd.CommandText = sSQL
                cmd.Parameters.AddWithValue("@Naziv", txtNaziv.Text)
                ' Prefixing with "" turns a Nothing user name into an empty string, so the
                ' parameter is never null.
                cmd.Parameters.AddWithValue("@UserLast", "" & myUserName)
                cmd.ExecuteNonQuery()

                ' The grid is reloaded only after a successful save. Any failure shows a single
                ' generic message, and the exception text is not displayed.
                Call NapuniVrstePlacanja()
                Call Poruka(My.Resources.PODACI_VRSTE_PLAĆANJA_SNIMLJEN)

            Catch Error1Exception As Exception
                Call moj_msgbox(My.Resources.GREŠKA_PRI_SNIMANJU_VRSTA_PLAĆ, My.Resources.Vrste_plaćanja, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End Try
        Else
            Try
                ' The ID is used only in the WHERE clause, so an existing row's ID is never
                ' changed here. All other fields are overwritten with the current control values.
                sSQL = " UPDATE VrstePlacanja  SET" & _
                            " Naziv = @Naziv," & _
                            " Popust = " & Replace(nudPopust.Value, ",", ".") & "," & _
                            " Aktivno = " & IIf(chkAktivno.Checked = True, 1, 0) & "," & _
                            " IDPlacanjaVanjski = " & nudIDPlacanjaVanjski.Value & "," & _
                            " Vrsta = " & cboVrsta.SelectedIndex & "," & _
                            " SlanjeUPU=" & IIf(chkSlanjeUPU.Checked = True, 1, 0) & "," & _
                            " DatumLast='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & _
                            " UserLast=@UserLast," & _
                            " MultiPlusCard=" & IIf(chkMultiPlusCard.Checked = True, 1, 0) & ", " & _
                            " naknadno_fakturiranje =" & IIf(chk_naknadno_fakturiranje.Checked = True, 1, 0) & ", " & _
                            " moj_caffe_voucher = " & Replace(nud_mojcaffe_voucher.Value, ",", ".") & " where ID = " & nudID.Value

                cmd.CommandText = sSQL
                cmd.Parameters.AddWithValue("@Naziv", txtNaziv.Text)
                cmd.Parameters.AddWithValue("@UserLast", "" & myUserName)
                cmd.ExecuteNonQuery()

                Call NapuniVrstePlacanja()
                Call Poruka(My.Resources.PODACI_VRSTE_PLAĆANJA_SNIMLJEN)

            Catch Error1Exception As Exception
                Call moj_msgbox(My.Resources.GREŠKA_PRI_SNIMANJU_PROMJENE_V, My.Resources.Vrste_plaćanja, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End Try
        End If

    End Sub

    Private Sub NapuniVrstePlacanja()
        ' Loads every payment type ordered by ID, but not the Slika column. Pictures are fetched
        ' one row at a time by CitanjeSlike.
        dgvVrstePlacanja.DataSource = SelectResult("Select ID,Naziv,Popust,Aktivno,IDPlacanjaVanjski,Vrsta,SlanjeUPU,MultiPlusCard,naknadno_fakturiranje,moj_caffe_voucher from VrstePlacanja order by ID", False, Nothing)
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts: F1 moves to the grid when it has rows, F2 starts a new entry, F3 jumps
    ''' to the name, F4 saves and Esc leaves the form. Exceptions from these calls are swallowed.
    ''' </summary>
    Private Sub frmVrstePlacanja_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try

            If e.KeyCode = Keys.F1 Then
                If dgvVrstePlacanja.RowCount > 0 Then
                    dgvVrstePlacanja.Focus()
                End If

            ElseIf e.KeyCode = Keys.F2 Then
                btnNoviUnos_Click(sender, e)

            ElseIf e.KeyCode = Keys.F4 Then
                btnSpremi_Click(sender, e)
            ElseIf e.KeyCode = Keys.Escape Then
                btnOdustani_Click(sender, e)
            ElseIf e.KeyCode = Keys.F3 Then
                txtNaziv.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmVrstePlacanja_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' GetSetting falls back to "1", so the recolouring and hiding below happen only when
        ' NacinRada is explicitly "0".
        If (GetSetting(myEXEname, "Param", "NacinRada", "1") = "0") Then
            Me.BackColor = Color.LightSteelBlue
            ' Only the form's direct child controls are visited; controls inside containers keep
            ' their colours. ctl is typed Object, so ForeColor is set through late binding.
            For Each ctl As Object In Me.Controls
                If TypeOf ctl Is Label Or TypeOf ctl Is Button Or TypeOf ctl Is CheckBox Then
                    ctl.forecolor = Color.MidnightBlue
                End If
            Next
            dgvVrstePlacanja.BackgroundColor = Color.LightSteelBlue

            ' In this mode the picture buttons and the picture box are hidden, so pictures can be
            ' neither set nor seen.
            btnBrisiSliku.Visible = False
            btnPostaviSliku.Visible = False
            Label6.Visible = False
            Label7.Visible = False

            PictureBox1.Visible = False

        End If

        Call NapuniVrstePlacanja()
    End Sub

    ''' <summary>
    ''' Switches the form to new-entry mode. It proposes an ID one above the current maximum and
    ''' resets every field to its default.
    ''' </summary>
    Private Sub PostaviNoviUnos()
        Dim dtDohvat As New DataTable
        Dim vsupit As String

        Try
            vsupit = "SELECT Max(ID) from VrstePlacanja"
            dtDohvat = SelectResult(vsupit, False, Nothing)

            ' Max over an empty table returns one NULL row, so this case starts at 1. Otherwise,
            ' with 7 as the highest ID, the proposal is 8.
            If dtDohvat.Rows.Count = 0 Or IsDBNull(dtDohvat.Rows(0)(0)) Then
                nudID.Value = 1
            Else
                nudID.Value = dtDohvat.Rows(0)(0) + 1
            End If

        Catch Error1Exception As Exception
            ' When the lookup fails, nudID keeps whatever it showed before, but the remaining
            ' fields are still reset.
            Call Poruka(My.Resources.GREŠKA_PRI_PRIKAZU_SLIJEDEĆEG_1)
        End Try

        dtDohvat = Nothing
        vsupit = Nothing

        txtNaziv.Clear()
        nudPopust.Value = 0

        chkAktivno.Checked = True
        nudIDPlacanjaVanjski.Value = 0
        chkSlanjeUPU.Checked = False
        chkMultiPlusCard.Checked = False
        chk_naknadno_fakturiranje.Checked = False

        ' Enabling nudID is what makes the next save an INSERT.
        nudID.Enabled = True
        nud_mojcaffe_voucher.Value = 0
        ' The digits are selected so that typing replaces the proposed ID instead of appending to
        ' it.
        nudID.Select(0, Len(nudID.Value))
        nudID.Focus()
    End Sub

    Private Sub btnNoviUnos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoviUnos.Click
        Call PostaviNoviUnos()
    End Sub

    Private Sub dgvVrstePlacanja_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVrstePlacanja.CellContentClick

    End Sub

    ''' <summary>
    ''' Copies the entered row's cells into the edit controls and switches to edit mode. Any
    ''' exception, for example a DBNull cell, is swallowed, leaving the controls after the failing
    ''' one unchanged.
    ''' </summary>
    Private Sub dgvVrstePlacanja_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVrstePlacanja.RowEnter
        Try
            If dgvVrstePlacanja.RowCount > 0 Then
                nudID.Value = dgvVrstePlacanja.Rows(e.RowIndex).Cells("ID").Value
                txtNaziv.Text = dgvVrstePlacanja.Rows(e.RowIndex).Cells("Naziv").Value
                nudPopust.Value = dgvVrstePlacanja.Rows(e.RowIndex).Cells("Popust").Value
                chkAktivno.Checked = dgvVrstePlacanja.Rows(e.RowIndex).Cells("Aktivno").Value
                nudIDPlacanjaVanjski.Value = dgvVrstePlacanja.Rows(e.RowIndex).Cells("IDPlacanjaVanjski").Value
                ' Setting SelectedIndex also raises cboVrsta_SelectedIndexChanged, which sets the
                ' deferred-invoicing box's visibility just as the check below does.
                cboVrsta.SelectedIndex = dgvVrstePlacanja.Rows(e.RowIndex).Cells("Vrsta").Value
                chkSlanjeUPU.Checked = dgvVrstePlacanja.Rows(e.RowIndex).Cells("SlanjeUPU").Value
                chkMultiPlusCard.Checked = dgvVrstePlacanja.Rows(e.RowIndex).Cells("MultiPlusCard").Value
                chk_naknadno_fakturiranje.Checked = dgvVrstePlacanja.Rows(e.RowIndex).Cells("naknadno_fakturiranje").Value
                nud_mojcaffe_voucher.Value = dgvVrstePlacanja.Rows(e.RowIndex).Cells("mojcaffe_voucher").Value

                ' Disabling nudID both locks the ID and makes the next save an UPDATE.
                nudID.Enabled = False

                If dgvVrstePlacanja.Rows(e.RowIndex).Cells("Vrsta").Value = 3 Then
                    chk_naknadno_fakturiranje.Visible = True
                Else
                    chk_naknadno_fakturiranje.Visible = False
                End If

                ' Kinds 0 and 1 always show SlanjeUPU as ticked, whatever the stored value is.
                If cboVrsta.SelectedIndex = 0 Or cboVrsta.SelectedIndex = 1 Then
                    chkSlanjeUPU.Checked = True
                End If

                Call CitanjeSlike(Convert.ToInt32(nudID.Value))

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Loads the stored picture for one ID into PictureBox1. Errors are swallowed, so the box stays
    ''' empty.
    ''' </summary>
    Public Sub CitanjeSlike(ByVal IDPlacanja As Integer)
        ' The box is cleared before reading. When the read or the decoding fails, no picture from
        ' the previously selected row remains.
        PictureBox1.Image = Nothing

        Dim conn As SqlClient.SqlConnection = New SqlClient.SqlConnection(myConnection.ConnectionString)

        Dim cmdSlika As SqlClient.SqlCommand

        cmdSlika = New SqlClient.SqlCommand("select Slika from VrstePlacanja where ID= " & IDPlacanja, myConnection, mTransaction)

        Try
            conn.Open()
            ' A NULL or missing Slika cannot be cast to Byte(), and empty bytes cannot be decoded
            ' as an image. Both cases end in the silent Catch.
            PictureBox1.Image = Image.FromStream(New System.IO.MemoryStream(CType(cmdSlika.ExecuteScalar(), Byte())))
        Catch Error1Exception As Exception

        Finally
            conn.Close()

        End Try
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        ' Returns to one of two forms, chosen by the same NacinRada setting used in Load, and then
        ' closes this one.
        If (GetSetting(myEXEname, "Param", "NacinRada", "1") = "0") Then
            frmMaticniPodaciTRG.Show()
        Else
            frmOstaleFunkcije.Show()
        End If
        Me.Close()
    End Sub

    Private Sub nudID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudID.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter is turned into Tab, which moves focus to the next control in tab order. The
            ' same handler is repeated for each input below.
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub nudID_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudID.ValueChanged

    End Sub

    Private Sub txtNaziv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNaziv.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtNaziv_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNaziv.TextChanged

    End Sub

    Private Sub nudPopust_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudPopust.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub nudPopust_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPopust.ValueChanged

    End Sub

    Private Sub chkAktivno_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAktivno.CheckedChanged

    End Sub

    Private Sub chkAktivno_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkAktivno.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub cboVrsta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboVrsta.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub cboVrsta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVrsta.SelectedIndexChanged
        ' Deferred invoicing is offered only for kind 3. btnSpremi_Click clears the flag for every
        ' other kind.
        If cboVrsta.SelectedIndex = 3 Then
            chk_naknadno_fakturiranje.Visible = True
        Else
            chk_naknadno_fakturiranje.Visible = False
        End If
    End Sub

    Private Sub nudIDPlacanjaVanjski_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudIDPlacanjaVanjski.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub nudIDPlacanjaVanjski_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudIDPlacanjaVanjski.ValueChanged

    End Sub

    Private Sub chkSlanjeUPU_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSlanjeUPU.CheckedChanged
        ' Kinds 0 and 1 cannot have the box unticked. For example, unticking it under kind 1
        ' raises this event, and it is set back to True. That raises the event once more, but then
        ' nothing changes, so it stops there.
        If cboVrsta.SelectedIndex = 0 Or cboVrsta.SelectedIndex = 1 Then
            chkSlanjeUPU.Checked = True
        End If
    End Sub

    Private Sub chkSlanjeUPU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkSlanjeUPU.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub chkMultiPlusCard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMultiPlusCard.CheckedChanged

    End Sub

    Private Sub chkMultiPlusCard_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkMultiPlusCard.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub nud_mojcaffe_voucher_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nud_mojcaffe_voucher.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub nud_mojcaffe_voucher_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nud_mojcaffe_voucher.ValueChanged

    End Sub

    Private Sub chk_naknadno_fakturiranje_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_naknadno_fakturiranje.CheckedChanged

    End Sub

    Private Sub chk_naknadno_fakturiranje_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk_naknadno_fakturiranje.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub
End Class
