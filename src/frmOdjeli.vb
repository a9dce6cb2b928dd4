' Lists the Odjeli records in a grid and lets the user create or edit one and attach a picture to
' it, which is stored in the images table. Entering a grid row copies its values into the edit
' controls and loads its picture. The Enabled state of nudOdjelID acts as the mode flag:
' btnNoviUnos enables it and proposes a new ID, RowEnter disables it, and btnSpremi inserts when
' it is enabled and updates when it is not. All commands run on the shared myConnection and
' mTransaction. Function keys and Enter are routed to the same handlers and focus moves as the
' buttons would.
Imports System.Data.SqlClient
Imports System.IO
Public Class frmOdjeli

    ''' <summary>
    ''' F1 moves focus to the grid only when it has rows, F2 starts a new entry, F3 focuses the name
    ''' box, F4 saves and Escape cancels; any exception from those handlers is swallowed here.
    ''' </summary>
    Private Sub frmOdjeli_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try
            If e.KeyCode = Keys.F1 Then
                If dgvOdjeli.RowCount > 0 Then
                    dgvOdjeli.Focus()
                End If
            ElseIf e.KeyCode = Keys.F2 Then
                btnNoviUnos_Click(sender, e)
            ElseIf e.KeyCode = Keys.F4 Then
                btnSpremi_Click(sender, e)
            ElseIf e.KeyCode = Keys.Escape Then
                btnOdustani_Click(sender, e)
            ElseIf e.KeyCode = Keys.F3 Then
                txtOdjelNaziv.Focus()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmOdjeli_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' When the NacinRada setting is "0" the form is recoloured; a missing setting counts as
        ' "1". Only top-level labels, buttons and checkboxes change, because Me.Controls does not
        ' include controls nested inside containers.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            For Each t As Object In Me.Controls
                If TypeOf t Is Label Or TypeOf t Is Button Or TypeOf t Is CheckBox Then
                    t.forecolor = Color.MidnightBlue
                End If
            Next
            dgvOdjeli.BackgroundColor = Color.LightSteelBlue
        End If
        NapuniOdjele()
    End Sub

    Private Sub dgvOdjeli_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOdjeli.CellContentClick

    End Sub

    ''' <summary>
    ''' Disabling the ID box puts btnSpremi into update mode for this row.
    ''' </summary>
    Private Sub dgvOdjeli_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOdjeli.RowEnter
        Try
            If dgvOdjeli.RowCount = 0 Then Return

            Dim red As DataGridViewRow = dgvOdjeli.Rows(e.RowIndex)

            nudOdjelID.Enabled = False
            ' A value outside the control's Minimum and Maximum throws here, and the outer Catch
            ' then leaves the remaining fields showing the previous row.
            nudOdjelID.Value = red.Cells("ID").Value
            txtOdjelNaziv.Text = red.Cells("Naziv").Value.ToString()
            txtOdjelStraniNaziv.Text = red.Cells("StraniNaziv").Value.ToString()
            ' A NULL Sort falls back to the control's minimum instead of failing the conversion.
            nudSort.Value = If(IsDBNull(red.Cells("Sort").Value), nudSort.Minimum, CDec(red.Cells("Sort").Value))

            ' The picture is cleared first. For a row without an image, ExecuteScalar returns
            ' Nothing, building the stream fails, and the inner Catch leaves the box empty.
            picKasa.Image = Nothing
            ' mjesto_primjene=1 is the same key that btnSlike and btnBrisiSliku use for this
            ' form's images.
            Dim command As SqlCommand = New SqlCommand("select image from images where mjesto_primjene=1 and id_primjene= " & nudOdjelID.Value, myConnection, mTransaction)

            Try
                picKasa.Image = Image.FromStream(New MemoryStream(CType(command.ExecuteScalar, Byte())))
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Opens the same form that Load's NacinRada test selects, then closes this one.
    ''' </summary>
    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            frmMaticniPodaciTRG.Show()
        Else
            frmOstaleFunkcije.Show()
        End If

        Me.Close()
    End Sub

    Private Sub btnSpremi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpremi.Click

        ' Answering No stops before any validation or database work.
        If moj_msgbox(My.Resources.Jeste_li_sigurni_da_želite_sni, My.Resources.Odjeli, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub

        ' ID 0 is rejected, and the digits are highlighted so they can be retyped.
        If nudOdjelID.Value = 0 Then
            Poruka(My.Resources.UPIŠITE_BROJ_ODJELA)
            nudOdjelID.Select(0, Len(nudOdjelID.Value))
            nudOdjelID.Focus()
            Exit Sub
        End If

        Dim sql As String = ""
        Dim command As SqlCommand = New SqlCommand(sql, myConnection, mTransaction)

        ' Enabled is only true after btnNoviUnos. For example, with a maximum ID of 7 the box
        ' shows 8, and saving inserts ID 8 and stamps UserOrg and DatumOrg.
        If nudOdjelID.Enabled Then

            Try
                sql = " INSERT INTO Odjeli ( ID,Naziv,StraniNaziv,Sort,UserOrg,DatumOrg)  VALUES ( " & nudOdjelID.Value & ",@Naziv,@StraniNaziv," & nudSort.Value & ",@UserOrg,'" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "')"

                command.CommandText = sql
                command.Parameters.AddWithValue("@Naziv", txtOdjelNaziv.Text)
                command.Parameters.AddWithValue("@StraniNaziv", txtOdjelStraniNaziv.Text)
                command.Parameters.AddWithValue("@UserOrg", My.User.Name)
                command.ExecuteNonQuery()

                NapuniOdjele()

                Poruka(My.Resources.PODACI_ODJELA_SNIMLJENI)
            Catch ex As Exception
                moj_msgbox(My.Resources.GREŠKA_PRI_SNIMANJU_ODJELA, My.Resources.Odjeli, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End Try
        Else


            Try
                ' The update path stamps UserLast and DatumLast instead. The timestamp is sent as
                ' yyyy-MM-dd HH:mm:ss text, and the row is matched by ID.
                sql = " UPDATE Odjeli  SET Naziv = @Naziv, " & " StraniNaziv = @StraniNaziv, " & " Sort = " & nudSort.Value & ", " & " UserLast = @UserLast, " & " DatumLast = '" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "' " & " where ID = " & nudOdjelID.Value

                command.CommandText = sql
                command.Parameters.AddWithValue("@Naziv", txtOdjelNaziv.Text)
                command.Parameters.AddWithValue("@StraniNaziv", txtOdjelStraniNaziv.Text)
                command.Parameters.AddWithValue("@UserLast", My.User.Name)
                command.ExecuteNonQuery()

                ' Only after a successful update, the same command sets PotrebanInit=1 on every
                ' Orderman row; inserts do not do this.
                sql = "UPDATE Orderman SET PotrebanInit=1"
                command.CommandText = sql
                command.ExecuteNonQuery()


                ' The grid is reloaded so the edited values are shown.
                NapuniOdjele()

                Poruka(My.Resources.PODACI_ODJELA_SNIMLJENI)
            Catch ex As Exception
                moj_msgbox(My.Resources.GREŠKA_PRI_SNIMANJU_PROMJENE_O, My.Resources.Odjeli, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End Try

        End If

    End Sub

    Private Sub NapuniOdjele()

        ' Rows come back ordered by Naziv, so grid order is by name, not by ID.
        Dim dt As DataTable = SelectResult("Select ID,Naziv,StraniNaziv,Sort from Odjeli order by Naziv", False, Nothing)

        dgvOdjeli.DataSource = dt

        dt = Nothing

    End Sub

    ''' <summary>
    ''' Proposes the highest existing ID plus one, or 1 when the table is empty because MAX returns
    ''' NULL. For example, Max 12 gives 13. If the query fails, the previous value stays but the box
    ''' is still enabled.
    ''' </summary>
    Private Sub btnNoviUnos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoviUnos.Click
        Dim dt As New DataTable
        Dim sql As String
        Try
            sql = "SELECT Max(ID) from Odjeli"
            dt = SelectResult(sql, False, Nothing)
            If IsDBNull(dt.Rows(0)(0)) Then
                nudOdjelID.Value = 1
            Else
                nudOdjelID.Value = dt.Rows(0)(0) + 1
            End If
        Catch ex As Exception
            Poruka(My.Resources.GREŠKA_PRI_PRIKAZU_SLIJEDEĆEG_)
        End Try

        dt = Nothing
        sql = Nothing

        nudOdjelID.Enabled = True

        ' Only the two name boxes are cleared; nudSort and the picture keep the previous row's
        ' values.
        txtOdjelNaziv.Clear()
        txtOdjelStraniNaziv.Clear()

        txtOdjelNaziv.Select(0, Len(txtOdjelNaziv.Text))
        txtOdjelNaziv.Focus()

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The text returned by frmTipkovnica.ABC replaces the whole Naziv text.
        txtOdjelNaziv.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        txtOdjelStraniNaziv.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    ''' <summary>
    ''' Enter is turned into Tab so focus moves to the next control in tab order.
    ''' </summary>
    Private Sub txtOdjelNaziv_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOdjelNaziv.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtOdjelNaziv_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOdjelNaziv.TextChanged

    End Sub

    Private Sub nudOdjelID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudOdjelID.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub
    Private Sub nudOdjelID_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOdjelID.ValueChanged

    End Sub

    Private Sub txtOdjelStraniNaziv_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOdjelStraniNaziv.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If
    End Sub

    Private Sub txtOdjelStraniNaziv_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOdjelStraniNaziv.TextChanged

    End Sub

    ''' <summary>
    ''' The chosen file is always shown in the picture box. It is only written to the database when
    ''' chkSlike is checked, and then under the ID currently in nudOdjelID.
    ''' </summary>
    Private Sub btnSlike_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSlike.Click
        OpenFileDialog1.Filter = My.Resources.slike_jpg_gif_jpg_gif

        OpenFileDialog1.Title = My.Resources.Odaberite_sliku

        OpenFileDialog1.FileName = ""

        Dim dr As Long
        dr = OpenFileDialog1.ShowDialog
        ' 1 is the numeric value of DialogResult.OK.
        If dr = 1 Then
            If OpenFileDialog1.CheckFileExists And OpenFileDialog1.CheckPathExists Then
                lblSlika.Text = OpenFileDialog1.FileName

                picKasa.Image = New Bitmap(lblSlika.Text)

                'po myconn insertuj ili ažuriraj sliku u bazi
                Dim sql As String = ""
                Dim slika_byte As Byte() = Nothing
                Dim param As New SqlParameter("@ImageData", SqlDbType.Image)
                If chkSlike.Checked Then
                    Dim command1 As SqlCommand

                    ' Existing image rows for this ID are deleted first, so at most one row from
                    ' this handler remains per ID.
                    command1 = New SqlCommand("delete from images where mjesto_primjene=1 and id_primjene=" & nudOdjelID.Value, myConnection, mTransaction)
                    command1.ExecuteNonQuery()

                    ' An empty row is inserted and its identity is read back through
                    ' scope_identity. The bytes are then written by id_slike using an Image-typed
                    ' parameter.
                    command1.CommandText = "insert into images(mjesto_primjene,id_primjene) values (1," & nudOdjelID.Value & "); select id_slike from images where id_slike=(scope_identity())"
                    Dim id_slike As Integer = command1.ExecuteScalar
                    sql = "update images set image = @ImageData where id_slike=" & id_slike
                    slika_byte = File.ReadAllBytes(lblSlika.Text)
                    Dim command As SqlCommand = New SqlCommand(sql, myConnection, mTransaction)

                    param.Value = slika_byte
                    command.Parameters.Add(param)
                    Try
                        command.ExecuteNonQuery()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the preview and deletes every image row stored for the current ID; a database error
    ''' is only shown in a message box.
    ''' </summary>
    Private Sub btnBrisiSliku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrisiSliku.Click
        picKasa.Image = Nothing
        lblSlika.Text = ""
        Dim command = New SqlCommand("delete from images where mjesto_primjene=1 and id_primjene=" & nudOdjelID.Value, myConnection, mTransaction)
        Try
            command.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
