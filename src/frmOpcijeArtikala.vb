''' <summary>
''' Maintains two lookup tables, groups of article options and the options within each group,
''' through paired grids and editors. Loading the form fills the group grid; clicking a group copies
''' its stored row into the group editors and loads that group's options into the second grid, and
''' clicking an option copies it into the option editors. Saving a group inserts or updates it
''' depending on whether its number already exists. Saving an option replaces it by
''' delete-then-insert under a transaction and then flags Orderman rows. Both saves use the shared
''' myConnection and the optional mTransaction, and each reloads its grid and clears its editors on
''' success.
''' </summary>
Public Class frmOpcijeArtikala

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The text returned by frmTipkovnica.ABC replaces whatever group name was in the box.
        txtNazivGrupe.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        txtNazivOpcije.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' The number returned by frmKolicina.Num goes straight into the NumericUpDown, whose Value
        ' setter throws if the number is outside the control's Minimum–Maximum range; this handler
        ' does not catch that.
        nudIDGrupe.Value = frmKolicina.Num(False, My.Resources.BROJ_GRUPE, False, 0D, False, False, False, -1L, -1D, False)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Same pattern as the group number, but fills the option number used by the option save.
        nudIDOpcije.Value = frmKolicina.Num(False, My.Resources.BROJ_OPCIJE, False, 0D, False, False, False, -1L, -1D, False)
    End Sub

    Private Sub frmOpcijeArtikala_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only groups are loaded at start; the option grid stays empty until a group row is
        ' clicked.
        UcitajGrupe()
    End Sub

    Private Sub UcitajGrupe()
        Try
            dgvGrupe.DataSource = modPCKasa.SelectResult("Select IDGrupe, NazivGrupe from GrupeGastroArtikala order by IDGrupe", False, Nothing)
            ' Clearing the selection means no row counts as chosen until the user clicks one,
            ' which the click handlers check before reading any cells.
            dgvGrupe.ClearSelection()
        Catch ex As Exception
            ' On failure the grid keeps its previous data source, and the user sees the database
            ' message under the resource text.
            moj_msgbox(My.Resources.GREŠKA_PRI_UČITAVANJU_GRUPA_GA & vbNewLine & vbNewLine & ex.Message, My.Resources.GRUPE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub UcitajOpcije(mBrojGrupe As Long)
        Try
            ' The group number is built into the SQL text, and the group column comes back as
            ' IDGrupe1, so anything reading this grid's group column by name must use that alias.
            dgvOpcije.DataSource = modPCKasa.SelectResult("Select IDGrupe as IDGrupe1,IDOpcije,NazivOpcije from OpcijeArtiklaGastro WHERE IDGrupe = " & mBrojGrupe & " order by IDGrupe, IDOpcije ", False, Nothing)
            dgvOpcije.ClearSelection()
        Catch ex As Exception
            moj_msgbox(My.Resources.GREŠKA_PRI_UČITAVANJU_OPCIJA_G & vbNewLine & vbNewLine & ex.Message, My.Resources.OPCIJE, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub dgvGrupe_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvGrupe.CellContentClick

    End Sub

    Private Sub dgvGrupe_Click(sender As Object, e As EventArgs) Handles dgvGrupe.Click
        ' A click on an empty grid, or with no selected row, does nothing.
        If dgvGrupe.RowCount = 0 OrElse dgvGrupe.SelectedRows.Count = 0 Then Exit Sub
        Dim pDT As DataTable = Nothing
        ' The full stored row is re-read instead of using the grid cells, because the grid holds
        ' only ID and name while the editors also need VrstaArtikala and VrstaOpcije.
        pDT = SelectResult("Select * from GrupeGastroArtikala where IDGrupe=" & dgvGrupe.SelectedRows(0).Cells("IDGrupe").Value, False, Nothing)
        If pDT.Rows.Count > 0 Then
            nudIDGrupe.Value = dgvGrupe.SelectedRows(0).Cells("IDGrupe").Value
            txtNazivGrupe.Text = pDT.Rows(0).Item("NazivGrupe")
            ' VrstaArtikala 1 checks rbZaHranu, 2 checks rbZaPice, and 0 or any other value checks
            ' rbZaSve; this reverses the mapping used when saving.
            If pDT.Rows(0).Item("VrstaArtikala") = 1 Then
                rbZaHranu.Checked = True
            ElseIf pDT.Rows(0).Item("VrstaArtikala") = 2 Then
                rbZaPice.Checked = True
            Else
                rbZaSve.Checked = True
            End If
            chkVrstaOpcije.Checked = CBool(pDT.Rows(0).Item("VrstaOpcije"))
        End If

        ' Options are loaded for the clicked group even when its row was not found, and in that
        ' case the group editors keep their earlier values.
        UcitajOpcije(dgvGrupe.SelectedRows(0).Cells("IDGrupe").Value)
    End Sub

    Private Sub btnKraj_Click(sender As Object, e As EventArgs) Handles btnKraj.Click
        ' frmOstaleFunkcije is shown before this form closes.
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    Private Sub btnSpremiGrupu_Click(sender As Object, e As EventArgs) Handles btnSpremiGrupu.Click
        ' Zero counts as no group number, and the whole text of the control is selected so the
        ' user can overwrite it.
        If nudIDGrupe.Value = 0 Then
            Poruka(My.Resources.UPIŠITE_BROJ_GRUPE)
            nudIDGrupe.Select(0, Len(nudIDGrupe.Text))
        ElseIf txtNazivGrupe.Text = "" Then
            Poruka(My.Resources.UPIŠITE_NAZIV_GRUPE)
            txtNazivGrupe.Select(0, Len(txtNazivGrupe.Text))
        Else
            Dim mSQL As String = ""
            ' Both parameters are bound before the insert-or-update choice so that either
            ' statement can use them; the text is set once the choice is made.
            Dim myCommand As New SqlClient.SqlCommand(mSQL, myConnection, mTransaction)
            myCommand.Parameters.AddWithValue("@NazivGrupe", txtNazivGrupe.Text)
            myCommand.Parameters.AddWithValue("@User", My.User.Name)

            Dim mVrsta As Integer = 0
            ' Food maps to 1, drink to 2, and otherwise 0, matching what dgvGrupe_Click reads
            ' back.
            If rbZaHranu.Checked = True Then mVrsta = 1 Else If rbZaPice.Checked = True Then mVrsta = 2 Else mVrsta = 0
            Try
                ' Whether the typed group number exists decides the statement: no row means an
                ' insert with creation user and time, and an existing row means an update with
                ' last-change user and time.
                Dim mDT As DataTable = SelectResult("Select IDGrupe from GrupeGastroArtikala where IDGrupe=" & nudIDGrupe.Value, False, Nothing)

                If mDT.Rows.Count = 0 Then
                    ' DatumOrg is written from the local clock as a 'yyyy-MM-dd HH:mm:ss' literal,
                    ' and VrstaOpcije is written as 1 or 0 from the check box.
                    mSQL = " INSERT INTO GrupeGastroArtikala ( IDGrupe, NazivGrupe, UserOrg,DatumOrg,VrstaArtikala, VrstaOpcije) " & _
                                              " VALUES ( " & nudIDGrupe.Value & ",@NazivGrupe,@User,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & mVrsta & "," & IIf(chkVrstaOpcije.Checked, 1, 0) & ")"
                    myCommand.CommandText = mSQL
                    myCommand.ExecuteNonQuery()
                Else
                    mSQL = " UPDATE GrupeGastroArtikala SET " & _
                                     " NazivGrupe = @NazivGrupe," & _
                                     " UserLast=@User," & _
                                     " DatumLast='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'," & _
                                     " VrstaArtikala =" & mVrsta & "," & _
                                     " VrstaOpcije =" & IIf(chkVrstaOpcije.Checked, 1, 0) & _
                                   " WHERE IDGrupe=" & nudIDGrupe.Value
                    myCommand.CommandText = mSQL
                    myCommand.ExecuteNonQuery()
                End If
                UcitajGrupe()
                PrazniGrupe()
                Poruka(My.Resources.PODACI_SNIMLJENI0)
            Catch ex As Exception
                ' Any failure, including one in the existence check, ends here; the editors keep
                ' their values so the user can retry.
                moj_msgbox(My.Resources.GREŠKA_PRI_SNIMANJU_GRUPE_OPCI, My.Resources.Grupe_i_opcije_gastro_artikala, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Resets the number, name and check box; the radio buttons are left unchanged, so the next
    ''' entry starts with the last chosen kind.
    ''' </summary>
    Private Sub PrazniGrupe()
        nudIDGrupe.Value = 0
        txtNazivGrupe.Clear()
        chkVrstaOpcije.Checked = False
    End Sub

    Private Sub PrazniOpcije()
        nudIDOpcije.Value = 0
        txtNazivOpcije.Clear()
    End Sub

    Private Sub btnSpremiOpciju_Click(sender As Object, e As EventArgs) Handles btnSpremiOpciju.Click
        ' An option needs a group, so the group number editor must be non-zero, whether it was
        ' filled by clicking a group or typed in.
        If nudIDGrupe.Value = 0 Then
            moj_msgbox(My.Resources.ODABERITE_GRUPU_KOJOJ_ĆE_OPCIJ, My.Resources.GRUPE_I_OPCIJE_GASTRO_ARTIKALA0, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ElseIf nudIDOpcije.Value = 0 Then
            Poruka(My.Resources.UPIŠITE_BROJ_OPCIJE)
            nudIDOpcije.Select(0, Len(nudIDOpcije.Text))
        ElseIf txtNazivOpcije.Text = "" Then
            Poruka(My.Resources.UPIŠITE_OPIS_OPCIJE)
            txtNazivOpcije.Select(0, Len(txtNazivOpcije.Text))
        Else
            Dim mSQL As String = ""
            ' The command starts with empty text. The text is replaced before each statement,
            ' while both parameters stay attached and are reused by every statement. It runs
            ' on the shared connection, and the delete and insert run inside the shared
            ' transaction or, when there is none, a local one.
            Dim myCommand As New SqlClient.SqlCommand(mSQL, myConnection, mTransaction)
            myCommand.Parameters.AddWithValue("@NazivOpcije", txtNazivOpcije.Text)
            myCommand.Parameters.AddWithValue("@User", My.User.Name)
            Dim mLokalnaTransakcija As SqlClient.SqlTransaction = Nothing
            Dim mOpcijaSpremljena As Boolean = False

            Try
                ' With no shared transaction, a local one wraps the delete and insert; with a
                ' shared one, a savepoint named SpremanjeOpcije marks where a failure rolls back
                ' to without ending the outer transaction.
                If mTransaction Is Nothing Then
                    mLokalnaTransakcija = myConnection.BeginTransaction()
                    myCommand.Transaction = mLokalnaTransakcija
                Else
                    mTransaction.Save("SpremanjeOpcije")
                End If
                ' Deleting and then inserting replaces any option with the same group and option
                ' numbers, so a re-saved option gets a fresh creation user and time and Aktivno 1.
                mSQL = " DELETE FROM OpcijeArtiklaGastro where IDOpcije = " & nudIDOpcije.Value & " and IDGrupe = " & nudIDGrupe.Value

                myCommand.CommandText = mSQL
                myCommand.ExecuteNonQuery()

                mSQL = " INSERT INTO OpcijeArtiklaGastro ( IDGrupe, IDOpcije, NazivOpcije, UserOrg, DatumOrg, UserLast, DatumLast, Aktivno) " & _
                                          " VALUES ( " & nudIDGrupe.Value & "," & nudIDOpcije.Value & ",@NazivOpcije,@User,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',@User,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "',1)"
                myCommand.CommandText = mSQL
                myCommand.ExecuteNonQuery()
                If mLokalnaTransakcija IsNot Nothing Then
                    mLokalnaTransakcija.Commit()
                    ' After the commit the command falls back to mTransaction, which is Nothing on
                    ' this path, so the later Orderman update runs outside any transaction.
                    myCommand.Transaction = mTransaction
                End If
                ' From here the option counts as stored, and the catch block relies on this flag
                ' not to undo it if a later step fails.
                mOpcijaSpremljena = True

                UcitajOpcije(nudIDGrupe.Value)
                PrazniOpcije()

                ' Every Orderman row gets PotrebanInit=1 after an option change, and this runs
                ' only after the option grid has been reloaded.
                mSQL = "UPDATE Orderman SET PotrebanInit=1"

                myCommand.CommandText = mSQL
                myCommand.ExecuteNonQuery()

                Poruka(My.Resources.PODACI_SNIMLJENI0)

            Catch ex As Exception
                ' A rollback is tried only when the failure came before the option was stored;
                ' errors from the rollback itself are swallowed, so the user still sees the save
                ' error.
                If Not mOpcijaSpremljena Then
                    Try
                        If mLokalnaTransakcija IsNot Nothing Then
                            mLokalnaTransakcija.Rollback()
                        ElseIf mTransaction IsNot Nothing Then
                            mTransaction.Rollback("SpremanjeOpcije")
                        End If
                    Catch
                    End Try
                End If
                moj_msgbox(My.Resources.GREŠKA_PRI_SNIMANJU_OPCIJE, My.Resources.GRUPE_I_OPCIJE_GASTRO_ARTIKALA0, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try

        End If
    End Sub

    Private Sub dgvOpcije_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvOpcije.CellContentClick

    End Sub

    Private Sub dgvOpcije_Click(sender As Object, e As EventArgs) Handles dgvOpcije.Click
        ' Same guard as the group grid: nothing happens without a selected row.
        If dgvOpcije.RowCount = 0 OrElse dgvOpcije.SelectedRows.Count = 0 Then Exit Sub

        ' Only the option number and name are copied, and the group number editor keeps its
        ' current value, so a save writes to whichever group that editor shows.
        nudIDOpcije.Value = dgvOpcije.SelectedRows(0).Cells("IDOpcije").Value
        txtNazivOpcije.Text = dgvOpcije.SelectedRows(0).Cells("NazivOpcije").Value
    End Sub
End Class
