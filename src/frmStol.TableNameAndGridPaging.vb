' Lets the user attach a display name to the table number typed in txtStol, pages two grids up and
' down, and plays a recorded call for the selected grid row. The naming handler takes an encoded
' string from the on-screen keyboard form. It looks up a readable name where needed and writes one
' StoloviNaziv row per MT, Kasa and Stol key, with MT and Kasa read from the registry settings.
' Every query goes through the shared myConnection and mTransaction, either on a command built in
' the handler or through ProcitajTablicu. After a successful write, PrikaziStolove redraws the
' tables.
Partial Class frmStol
    Inherits System.Windows.Forms.Form

#Region "Definicije"

#End Region 'Definisanja moguca ispravljaju se po potrebi

#Region "Događaji formi"
    ''' <summary>
    ''' Checks the table number, asks the keyboard form for a choice, then inserts or updates that
    ''' table's name row. The first character of the returned string selects the kind of name and
    ''' the rest carries its text or ID; the table list is redrawn only if nothing throws.
    ''' </summary>
    Private Sub btnNazivStola_clickbuttonarea(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnNazivStola.ClickButtonArea 'ENTER
        Dim SQL_naredba As SqlClient.SqlCommand
        Dim cmd As String
        Dim Par As String
        Dim Naziv As String = ""
        Dim ImeOperatera As String = ""

        ' An empty or non-numeric number stops the handler before any database work. Both
        ' conditions are always evaluated because Or does not short-circuit, but Len and IsNumeric
        ' accept any text.
        If Len(txtStol.Text) = 0 Or Not IsNumeric(txtStol.Text) Then
            Poruka(My.Resources.ODABERITE_STOL)
            ' DoEvents lets the message paint before the one-second Sleep blocks the UI thread;
            ' then the field is cleared and focused for a new entry.
            My.Application.DoEvents()
            Threading.Thread.Sleep(1000)
            txtStol.Clear()
            txtStol.Focus()
            Return
        End If

        Par = ""
        cmd = ""
        ' A single command on the shared connection and transaction serves whichever branch runs.
        ' Only one branch executes, so each parameter name is added to it just once.
        ' CommandTimeout 0 means the command never times out.
        SQL_naredba = New SqlClient.SqlCommand("", myConnection, mTransaction)
        SQL_naredba.CommandTimeout = 0
        Dim SqlResult2 As DataTable = Nothing
        Dim SqlResult3 As DataTable = Nothing
        Naziv = ""
        ImeOperatera = ""


        Try
            'ovo je radi forme za unos alfanumeričkog naziva stola
            'kad korisnik ude na ovo mjesto onda se uvijek smatra da
            'se žele koristiti slobodni stolovi tj prilikom garsonskog
            'načina rada neka se puni tabela StoloviNaziv
            frmTipkovnicaFunk.chkSlobodniNaziv.Checked = True
            ' The returned string is a one-character kind code followed by its payload, for
            ' example "0Terasa" for a plain name or "2" followed by an operator ID. A code other
            ' than 0, 1, 2 or 4, or an empty string, matches no branch, so nothing is written.
            Par = frmTipkovnicaFunk.ABC(False, False, False, False, False, True, True, False, True)


            ' In delivery mode the stored table number is offset by 100000, so table 5 is kept as
            ' Stol 100005 and cannot clash with dine-in table 5. An existing row for the key leads
            ' to an UPDATE; no row leads to an INSERT.
            SqlResult2 = SelectResult("Select * from StoloviNaziv where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") & " and Stol=" & IIf(mDostava, CDbl(txtStol.Text) + 100000, txtStol.Text), False, Nothing)

            If SqlResult2.Rows.Count = 0 Then

                If Mid(Par, 1, 1) = "0" Then
                    'korisnik zeli unijeti neko čisto slobodno ime
                    cmd = "INSERT INTO StoloviNaziv (MT, Kasa, Stol, Naziv, KupacID, OperID,AdresarDostava,IDPoziva ) Values ( " & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," & IIf(mDostava, CDbl(txtStol.Text) + 100000, txtStol.Text) & ",@Naziv,-1,-1,'0,0','')"
                    SQL_naredba.CommandText = cmd
                    ' Mid keeps at most 40 characters after the kind code: "0Terasa" stores
                    ' "Terasa". KupacID and OperID are set to -1 and AdresarDostava to '0,0',
                    ' which marks the row as a plain name.
                    SQL_naredba.Parameters.AddWithValue("@Naziv", Mid(Par, 2, 40))
                    SQL_naredba.ExecuteNonQuery()
                ElseIf Mid(Par, 1, 1) = "1" Then
                    'odabran aneks jel' adresar
                    SqlResult3 = ProcitajTablicu("Select Naziv from AdresarEvidencijski where ID=@ID and MT=" & GetSetting(myEXEname, "Param", "MT", "0"), New SqlClient.SqlParameter("@ID", Mid(Par, 2)))
                    If SqlResult3.Rows.Count > 0 Then
                        ' The looked-up name is cut to 40 characters; when no row matches, "???"
                        ' is stored so the insert still goes ahead.
                        Naziv = Mid(SqlResult3.Rows(0).Item("Naziv"), 1, 40)
                    Else
                        Naziv = "???"
                    End If
                    cmd = "INSERT INTO StoloviNaziv (MT, Kasa, Stol, Naziv, KupacID, OperID,AdresarDostava,IDPoziva ) Values ( " & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," & IIf(mDostava, CDbl(txtStol.Text) + 100000, txtStol.Text) & ",@Naziv,@KupacID,-1,'0,0','')"
                    SQL_naredba.CommandText = cmd
                    SQL_naredba.Parameters.AddWithValue("@Naziv", Naziv)
                    ' The raw payload text is also stored as KupacID, tying the table to that
                    ' address-book entry.
                    SQL_naredba.Parameters.AddWithValue("@KupacID", Mid(Par, 2))
                    SQL_naredba.ExecuteNonQuery()
                ElseIf Mid(Par, 1, 1) = "2" Then
                    'odabran operater
                    SqlResult3 = ProcitajTablicu("Select ImeOperatera from Operateri where ID=@ID", New SqlClient.SqlParameter("@ID", Mid(Par, 2)))
                    If SqlResult3.Rows.Count > 0 Then
                        ImeOperatera = Mid(SqlResult3.Rows(0).Item("ImeOperatera"), 1, 40)
                    Else
                        ImeOperatera = "???"
                    End If
                    cmd = "INSERT INTO StoloviNaziv (MT, Kasa, Stol, Naziv, KupacID, OperID, AdresarDostava,IDPoziva ) Values ( " & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," & IIf(mDostava, CDbl(txtStol.Text) + 100000, txtStol.Text) & ",@Naziv,-1,@OperID,'0,0','')"
                    SQL_naredba.CommandText = cmd
                    SQL_naredba.Parameters.AddWithValue("@Naziv", ImeOperatera)
                    SQL_naredba.Parameters.AddWithValue("@OperID", Mid(Par, 2))
                    SQL_naredba.ExecuteNonQuery()
                ElseIf Mid(Par, 1, 1) = "4" Then
                    'korisnik je odabrao poziv
                    Dim Niz(1) As Object
                    ' For a call, the payload holds two IDs separated by a comma: "4" followed by
                    ' "12,3" gives Niz(0) = "12" and Niz(1) = "3". Split replaces the declared
                    ' array. A payload without a comma yields a single element, so Niz(1) throws
                    ' and the Catch below reports it.
                    Niz = Split(Mid(Par, 2), ",")
                    SqlResult3 = ProcitajTablicu("Select AdresarDostava.BrojTelefona, AdresarDostavaDodatno.Naziv from AdresarDostava inner join AdresarDostavaDodatno on AdresarDostava.ID = AdresarDostavaDodatno.ID where AdresarDostavaDodatno.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostavaDodatno.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and AdresarDostavaDodatno.ID=@ID and AdresarDostavaDodatno.ID2=@ID2", New SqlClient.SqlParameter("@ID", Niz(0)), New SqlClient.SqlParameter("@ID2", Niz(1)))
                    If SqlResult3.Rows.Count > 0 Then
                        ' The name combines the phone number and the first 40 characters of the
                        ' extra name: phone "555" and name "Ana" give "555-Ana". The phone part is
                        ' not cut, so the result can be longer than 40 characters.
                        Naziv = SqlResult3.Rows(0).Item("BrojTelefona") & "-" & Mid(SqlResult3.Rows(0).Item("Naziv"), 1, 40)
                    Else
                        Naziv = "???"
                    End If
                    cmd = "INSERT INTO StoloviNaziv (MT, Kasa, Stol, Naziv, KupacID, OperID, AdresarDostava,IDPoziva ) Values ( " & GetSetting(myEXEname, "Param", "MT", "0") & "," & GetSetting(myEXEname, "Param", "BrKase", "0") & "," & IIf(mDostava, CDbl(txtStol.Text) + 100000, txtStol.Text) & ",@Naziv,-1,-1,@AdresarDostava,@IDPoziva)"
                    SQL_naredba.CommandText = cmd
                    SQL_naredba.Parameters.AddWithValue("@Naziv", Naziv)
                    ' The ID pair is stored back as "ID,ID2" text, the same form as the '0,0'
                    ' default used by the other kinds.
                    SQL_naredba.Parameters.AddWithValue("@AdresarDostava", Niz(0) & "," & Niz(1))
                    ' Concatenating with "" turns a Nothing IDPoziva into an empty string before
                    ' it becomes the parameter value.
                    SQL_naredba.Parameters.AddWithValue("@IDPoziva", "" & modTelCentrala.IDPoziva)
                    SQL_naredba.ExecuteNonQuery()
                End If
            Else
                'Update za postojeći podatak
                If Mid(Par, 1, 1) = "0" Then
                    'korisnik zeli unijeti neko čisto slobodno ime
                    cmd = " UPDATE StoloviNaziv SET Naziv=@Naziv," &
                          " KupacID=-1, OperID=-1, AdresarDostava='0,0', IDPoziva='' " &
                          " where MT=" & GetSetting(myEXEname, "Param", "MT", "0") &
                          " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") &
                          " and Stol=" & IIf(mDostava, CDbl(txtStol.Text) + 100000, txtStol.Text)
                    ' Each UPDATE resets the columns that belong to the other kinds, so only one
                    ' source is recorded. Here that means -1 IDs, '0,0' and an empty IDPoziva next
                    ' to the free name.
                    SQL_naredba.CommandText = cmd
                    SQL_naredba.Parameters.AddWithValue("@Naziv", Mid(Par, 2, 40))
                    SQL_naredba.ExecuteNonQuery()
                ElseIf Mid(Par, 1, 1) = "1" Then
                    'odabran aneks jel' adresar
                    SqlResult3 = ProcitajTablicu("Select Naziv from AdresarEvidencijski where ID=@ID and MT=" & GetSetting(myEXEname, "Param", "MT", "0"), New SqlClient.SqlParameter("@ID", Mid(Par, 2)))
                    If SqlResult3.Rows.Count > 0 Then
                        Naziv = Mid(SqlResult3.Rows(0).Item("Naziv"), 1, 40)
                    Else
                        Naziv = "???"
                    End If
                    ' The customer link is set and the operator, delivery pair and call ID are
                    ' cleared, as in the matching INSERT.
                    cmd = " UPDATE StoloviNaziv SET Naziv=@Naziv," &
                          " KupacID=@KupacID," &
                          " OperID=-1, " &
                          " AdresarDostava='0,0', IDPoziva='' " &
                          " where MT=" & GetSetting(myEXEname, "Param", "MT", "0") &
                          " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") &
                          " and Stol=" & IIf(mDostava, CDbl(txtStol.Text) + 100000, txtStol.Text)
                    SQL_naredba.CommandText = cmd
                    SQL_naredba.Parameters.AddWithValue("@Naziv", Naziv)
                    SQL_naredba.Parameters.AddWithValue("@KupacID", Mid(Par, 2))
                    SQL_naredba.ExecuteNonQuery()
                ElseIf Mid(Par, 1, 1) = "2" Then
                    'odabran operater
                    SqlResult3 = ProcitajTablicu("Select ImeOperatera from Operateri where ID=@ID", New SqlClient.SqlParameter("@ID", Mid(Par, 2)))
                    If SqlResult3.Rows.Count > 0 Then
                        ImeOperatera = Mid(SqlResult3.Rows(0).Item("ImeOperatera"), 1, 40)
                    Else
                        ImeOperatera = "???"
                    End If
                    ' The operator ID is stored while the customer, delivery pair and call ID are
                    ' cleared.
                    cmd = " UPDATE StoloviNaziv SET Naziv=@Naziv," &
                          " KupacID=-1," &
                          " AdresarDostava='0,0', IDPoziva=''," &
                          " OperID=@OperID" &
                          " where MT=" & GetSetting(myEXEname, "Param", "MT", "0") &
                          " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") &
                          " and Stol=" & IIf(mDostava, CDbl(txtStol.Text) + 100000, txtStol.Text)
                    SQL_naredba.CommandText = cmd
                    SQL_naredba.Parameters.AddWithValue("@Naziv", ImeOperatera)
                    SQL_naredba.Parameters.AddWithValue("@OperID", Mid(Par, 2))
                    SQL_naredba.ExecuteNonQuery()
                ElseIf Mid(Par, 1, 1) = "4" Then
                    'korisnik je odabrao poziv
                    Dim Niz(1) As Object
                    Niz = Split(Mid(Par, 2), ",")
                    SqlResult3 = ProcitajTablicu("Select AdresarDostava.BrojTelefona, AdresarDostavaDodatno.Naziv from AdresarDostava inner join AdresarDostavaDodatno on AdresarDostava.ID = AdresarDostavaDodatno.ID where AdresarDostavaDodatno.MT=" & GetSetting(myEXEname, "Param", "MT", "1") & " and AdresarDostavaDodatno.Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "1") & " and AdresarDostavaDodatno.ID=@ID and AdresarDostavaDodatno.ID2=@ID2", New SqlClient.SqlParameter("@ID", Niz(0)), New SqlClient.SqlParameter("@ID2", Niz(1)))
                    If SqlResult3.Rows.Count > 0 Then
                        Naziv = SqlResult3.Rows(0).Item("BrojTelefona") & "-" & Mid(SqlResult3.Rows(0).Item("Naziv"), 1, 40)
                    Else
                        Naziv = "???"
                    End If
                    ' For a call, both person links are set to -1 and the delivery pair and call
                    ' ID are overwritten with the new values.
                    cmd = " UPDATE StoloviNaziv SET KupacID=-1, OperID=-1, Naziv=@Naziv," &
                        " AdresarDostava=@AdresarDostava, IDPoziva=@IDPoziva" &
                        " where MT=" & GetSetting(myEXEname, "Param", "MT", "0") &
                        " and Kasa=" & GetSetting(myEXEname, "Param", "BrKase", "0") &
                        " and Stol=" & IIf(mDostava, CDbl(txtStol.Text) + 100000, txtStol.Text)
                    SQL_naredba.CommandText = cmd
                    SQL_naredba.Parameters.AddWithValue("@Naziv", Naziv)
                    SQL_naredba.Parameters.AddWithValue("@AdresarDostava", Niz(0) & "," & Niz(1))
                    SQL_naredba.Parameters.AddWithValue("@IDPoziva", "" & modTelCentrala.IDPoziva)
                    SQL_naredba.ExecuteNonQuery()
                End If
            End If

            'odabrani stol nije više slobodan
            PrikaziStolove()

        Catch ex As Exception
            ' Any failure in the lookups, the Split or the SQL lands here. Because PrikaziStolove
            ' sits inside the Try, the table list is not redrawn after an error.
            moj_msgbox(My.Resources.GREŠKA_PRI_UNOSU_NAZIVA_STOLA + vbCrLf + vbCrLf + ex.Message, My.Resources.STOL2, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Enter closes the form only when Potvrda returns True; otherwise the form stays open.
    ''' </summary>
    Private Sub txtStol_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtStol.KeyDown 'ENTER
        If e.KeyCode = Keys.Enter Then
            If Potvrda() Then Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Pages dg1 up by 7 rows when the Dostava setting is "1" and by 10 otherwise. Near the top it
    ''' snaps to row 0 instead of going negative: index 12 moves to 5 when paging by 7, and index 6
    ''' moves to 0.
    ''' </summary>
    Private Sub btnUP_clickbuttonarea(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnUP.ClickButtonArea
        If dg1.RowCount = 0 Then Exit Sub
        If GetSetting(myEXEname, "Param", "Dostava", "0") = "1" Then
            If dg1.FirstDisplayedScrollingRowIndex <= 7 Then
                dg1.FirstDisplayedScrollingRowIndex = 0
            Else
                dg1.FirstDisplayedScrollingRowIndex = dg1.FirstDisplayedScrollingRowIndex - 7
            End If
        Else
            If dg1.FirstDisplayedScrollingRowIndex <= 10 Then
                dg1.FirstDisplayedScrollingRowIndex = 0
            Else
                dg1.FirstDisplayedScrollingRowIndex = dg1.FirstDisplayedScrollingRowIndex - 10
            End If
        End If
    End Sub
    ''' <summary>
    ''' Pages dg1 down by the same step, but only if the new first row would still exist. With 30
    ''' rows and a step of 10, index 15 moves to 25, and index 25 stays because 35 is not below 30.
    ''' </summary>
    Private Sub btnDown_clickbuttonarea(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnDown.ClickButtonArea
        If dg1.RowCount = 0 Then Exit Sub
        If GetSetting(myEXEname, "Param", "Dostava", "0") = "1" Then
            If dg1.FirstDisplayedScrollingRowIndex + 7 >= dg1.Rows.Count Then Exit Sub
            dg1.FirstDisplayedScrollingRowIndex = dg1.FirstDisplayedScrollingRowIndex + 7
        Else
            If dg1.FirstDisplayedScrollingRowIndex + 10 >= dg1.Rows.Count Then Exit Sub
            dg1.FirstDisplayedScrollingRowIndex = dg1.FirstDisplayedScrollingRowIndex + 10
        End If
    End Sub

    ''' <summary>
    ''' Same paging rule as btnUP, applied to dgvDostava.
    ''' </summary>
    Private Sub btnUp1_clickbuttonarea(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnUp1.ClickButtonArea
        If dgvDostava.RowCount = 0 Then Exit Sub
        If GetSetting(myEXEname, "Param", "Dostava", "0") = "1" Then
            If dgvDostava.FirstDisplayedScrollingRowIndex <= 7 Then
                dgvDostava.FirstDisplayedScrollingRowIndex = 0
            Else
                dgvDostava.FirstDisplayedScrollingRowIndex = dgvDostava.FirstDisplayedScrollingRowIndex - 7
            End If
        Else
            If dgvDostava.FirstDisplayedScrollingRowIndex <= 10 Then
                dgvDostava.FirstDisplayedScrollingRowIndex = 0
            Else
                dgvDostava.FirstDisplayedScrollingRowIndex = dgvDostava.FirstDisplayedScrollingRowIndex - 10
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same bounded downward paging as btnDown, applied to dgvDostava.
    ''' </summary>
    Private Sub btnDown1_clickbuttonarea(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnDown1.ClickButtonArea
        If dgvDostava.RowCount = 0 Then Exit Sub
        If GetSetting(myEXEname, "Param", "Dostava", "0") = "1" Then
            If dgvDostava.FirstDisplayedScrollingRowIndex + 7 >= dgvDostava.Rows.Count Then Exit Sub
            dgvDostava.FirstDisplayedScrollingRowIndex = dgvDostava.FirstDisplayedScrollingRowIndex + 7
        Else
            If dgvDostava.FirstDisplayedScrollingRowIndex + 10 >= dgvDostava.Rows.Count Then Exit Sub
            dgvDostava.FirstDisplayedScrollingRowIndex = dgvDostava.FirstDisplayedScrollingRowIndex + 10
        End If
    End Sub

    ''' <summary>
    ''' A click in column 0 plays the recording for the selected delivery row, found as
    ''' PutanjaPozivi\&lt;IDPozivaDostava&gt;.WAV. Nothing happens when the call ID or the path
    ''' setting is empty. Exceptions, for example from SelectedRows(0) when no row is selected, are
    ''' shown in a message box.
    ''' </summary>
    Private Sub dgvDostava_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDostava.CellContentClick
        If dgvDostava.RowCount = 0 Then Exit Sub
        If e.ColumnIndex = 0 Then
            Try
                If dgvDostava.SelectedRows(0).Cells("IDPozivaDostava").Value <> "" Then
                    If GetSetting(myEXEname, "Param", "PutanjaPozivi", "") <> "" Then
                        WMP.URL = GetSetting(myEXEname, "Param", "PutanjaPozivi", "") & "\" & dgvDostava.SelectedRows(0).Cells("IDPozivaDostava").Value & ".WAV"
                    End If
                End If
            Catch ex As Exception
                moj_msgbox(My.Resources.GREŠKA_PRI_PRESLUŠAVANJU_DATOT + vbCrLf + vbCrLf + ex.Message, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same recording lookup as dgvDostava_CellContentClick, using the mIDPoziva cell of the
    ''' selected dg1 row.
    ''' </summary>
    Private Sub dg1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg1.CellContentClick
        If dg1.RowCount = 0 Then Exit Sub
        If e.ColumnIndex = 0 Then
            Try
                If dg1.SelectedRows(0).Cells("mIDPoziva").Value <> "" Then
                    If GetSetting(myEXEname, "Param", "PutanjaPozivi", "") <> "" Then
                        WMP.URL = GetSetting(myEXEname, "Param", "PutanjaPozivi", "") & "\" & dg1.SelectedRows(0).Cells("mIDPoziva").Value & ".WAV"
                    End If
                End If
            Catch ex As Exception
                moj_msgbox(My.Resources.GREŠKA_PRI_PRESLUŠAVANJU_DATOT + vbCrLf + vbCrLf + ex.Message, My.Resources.PAŽNJA2, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A press resets the Seconds counter and raises the long-click flag; Click lowers the flag, so
    ''' it stays True only from the press until a Click is handled.
    ''' </summary>
    Private Sub dg1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles dg1.MouseDown
        Seconds = 0
        cekaj_dugi_klik = True
    End Sub
    ''' <summary>
    ''' Closes the default instance of frm_saldo_stola, but only when a form of that type is among
    ''' the open forms.
    ''' </summary>
    Private Sub dg1_Click(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles dg1.Click
        cekaj_dugi_klik = False
        If Application.OpenForms.OfType(Of frm_saldo_stola)().Any() Then
            frm_saldo_stola.Close()
        End If
    End Sub

    ''' <summary>
    ''' The designer opens the form fully transparent; it becomes visible once it is shown.
    ''' </summary>
    Private Sub frmStol_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.Opacity = 1
    End Sub

    ''' <summary>
    ''' Runs a query on the shared connection and transaction with no timeout and returns the rows
    ''' as a new DataTable. A query that matches nothing returns a table with zero rows rather than
    ''' Nothing, which is why callers test Rows.Count. Parameters are created new by each caller and
    ''' attached to this command only.
    ''' </summary>
    Private Function ProcitajTablicu(upit As String, ParamArray parametri() As SqlClient.SqlParameter) As DataTable
        Dim tablica As New DataTable
        Using naredba As New SqlClient.SqlCommand(upit, myConnection, mTransaction)
            naredba.CommandTimeout = 0
            naredba.Parameters.AddRange(parametri)
            Using adapter As New SqlClient.SqlDataAdapter(naredba)
                adapter.Fill(tablica)
            End Using
        End Using
        Return tablica
    End Function

#End Region 'Događaji formi

End Class
