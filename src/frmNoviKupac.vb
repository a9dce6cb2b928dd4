' Edits and saves one customer record in a SQL Server database, choosing between two tables by the
' chkVirmanskiKupac checkbox: AdresarEvidencijski (scoped by the MT setting) when unchecked,
' Adresar when checked. Typing or picking an MB or OIB looks up an existing row through NađiPoMB
' or NađiPoOIBu, which fill the fields and put the row ID into nudIDKupca. On save, that ID
' decides between INSERT (ID 0) and UPDATE. After a successful save, the ID is passed to
' frmFindKupac and that form's select handler runs. Settings are read with GetSetting under
' myEXEname/"Param".
Imports System.Data.SqlClient
Public Class frmNoviKupac

    ''' <summary>
    ''' Closes without saving anything.
    ''' </summary>
    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Highlights the box and selects all its text so new typing replaces the old value; the
    ''' matching LostFocus handler restores white.
    ''' </summary>
    Private Sub txtNaziv_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNaziv.GotFocus
        txtNaziv.BackColor = Color.FromArgb(255, 255, 192)
        txtNaziv.Select(0, Len(txtNaziv.Text))
    End Sub
    Private Sub txtAdresa_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdresa.GotFocus
        txtAdresa.BackColor = Color.FromArgb(255, 255, 192)
        txtAdresa.Select(0, Len(txtAdresa.Text))
    End Sub
    Private Sub txtGrad_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGrad.GotFocus
        txtGrad.BackColor = Color.FromArgb(255, 255, 192)
        txtGrad.Select(0, Len(txtGrad.Text))
    End Sub

    ''' <summary>
    ''' Validates the input, then inserts or updates the customer row inside the shared transaction.
    ''' On success it hands the ID to frmFindKupac and closes; on failure it shows the error and
    ''' stays open with the input kept.
    ''' </summary>
    Private Sub btnOdaberi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdaberi.Click
        ' OIB is checked before Naziv. DoEvents processes pending window messages before the
        ' selection and focus go back to the empty box.
        If Len(txtOIB.Text) = 0 Then Poruka(My.Resources.UPIŠITE_OIB0) : Application.DoEvents() : txtOIB.SelectAll() : txtOIB.Focus() : Exit Sub
        If Len(txtNaziv.Text) = 0 Then Poruka(My.Resources.UPIŠITE_NAZIV) : Application.DoEvents() : txtNaziv.SelectAll() : txtNaziv.Focus() : Exit Sub
        ' The 13-character OIB rule applies only when all of these hold: FiskalnaBlagajna is "1",
        ' FiskalniPrinter is "4" and KasaPrebacena is false. Missing settings default to "0",
        ' which skips the rule.
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" And Not KasaPrebacena Then
            If GetSetting(myEXEname, "Param", "FiskalniPrinter", "0") = "4" Then
                If Len(txtOIB.Text) <> 13 Then
                    Poruka("IBK MORA SADRŽAVATI 13 ZNAMENAKA !") : Application.DoEvents() : txtOIB.SelectAll() : txtOIB.Focus() : Exit Sub
                End If
            End If
        End If

        Dim MyCommand As SqlCommand
        Dim Sql As String = ""
        ' The one command is reused for every statement below and is bound to myConnection and
        ' mTransaction, so all writes join that transaction. This method neither commits nor rolls
        ' it back.
        MyCommand = New SqlCommand(Sql, myConnection, mTransaction)
        Try
            If Not chkVirmanskiKupac.Checked Then 'Jeste običan kupac

                ' An ID of 0 means no existing row was found or loaded, so a new row is inserted.
                ' Any other value updates that row.
                If nudIDKupca.Value = 0 Then 'unos novog kupca

                    ' The prefix is 10 digits: "99", then MT left-padded to 5, then the first 3
                    ' characters of BrKase padded to 3. For example, MT=12 and BrKase=3 give
                    ' "9900012003", so this register's IDs fall between 990001200300000000 and
                    ' 990001200399999999.
                    Dim Prefiks As String = CStr(99) & GetSetting(myEXEname, "Param", "MT", "").ToString.PadLeft(5, "0") & Mid(GetSetting(myEXEname, "Param", "BrKase", ""), 1, 3).ToString.PadLeft(3, "0")
                    ' Max(ID) % 100000000 keeps only the last eight digits of the highest ID
                    ' already in this register's range. IsNull turns an empty range into 0.
                    MyCommand.CommandText = "Select IsNull(Max(ID) % 100000000, 0) as Br from AdresarEvidencijski where MT=" & GetSetting(myEXEname, "Param", "MT", "") & " and ID between @Od and @Do"
                    MyCommand.Parameters.AddWithValue("@Od", CLng(Prefiks & "00000000"))
                    MyCommand.Parameters.AddWithValue("@Do", CLng(Prefiks & "99999999"))
                    ' Appends the next sequence number, padded to 8 digits, and converts the
                    ' string to Int64. If the highest existing ID is 990001200300000041, the
                    ' result is 990001200300000042; an empty range gives ...00000001.
                    Dim IDS As Int64 = Prefiks & (MyCommand.ExecuteScalar + 1).ToString.PadLeft(8, "0")
                    ' IDENTITY_INSERT is switched on so the computed ID can be written into the
                    ' identity column, and off again in the same batch. UserOrg stores "user-Kasa:
                    ' register"; PTT is written to both PTT and PTT2. Adding MT to 0 makes it a
                    ' number in the SQL text.
                    Sql = "SET IDENTITY_INSERT AdresarEvidencijski ON; " _
                            & "INSERT INTO AdresarEvidencijski (ID,MB,PB,Naziv,Adresa,PTT,Grad,MT,UserOrg,DatumOrg,PTT2,Drzava,id_drzave) VALUES(" _
                            & IDS & ",'" & Replace(txtMB.Text, "'", "''") & "','" & Replace(txtOIB.Text, "'", "''") & "','" _
                            & Replace(txtNaziv.Text, "'", "''") & "','" & Replace(txtAdresa.Text, "'", "''") & "','" _
                            & Replace(txtPTT.Text, "'", "''") & "','" & Replace(txtGrad.Text, "'", "''") & "'," _
                            & 0 + GetSetting(myEXEname, "Param", "MT", "") & ",'" _
                            & Replace(myUserName, "'", "''") & "-Kasa: " & GetSetting(myEXEname, "Param", "BrKase", "") & "','" _
                            & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "','" & Replace(txtPTT.Text, "'", "''") & "','" & Replace(txtDrzava.Text, "'", "''") & "'," & nudIDDrzave.Value & "); " _
                            & "SET IDENTITY_INSERT AdresarEvidencijski OFF"
                    MyCommand.CommandText = Sql
                    MyCommand.ExecuteNonQuery()
                    ' Writing the new ID back means a second save updates this row instead of
                    ' inserting another one. It also makes the ID available for the handoff after
                    ' the Try block.
                    nudIDKupca.Value = IDS
                Else
                    ' Matches on both ID and MT. MB is not changed by this update, unlike the
                    ' Adresar branch.
                    Sql = "UPDATE AdresarEvidencijski" _
                        & " SET PB='" & Replace(txtOIB.Text, "'", "''") & "'" _
                        & ", Naziv='" & Replace(txtNaziv.Text, "'", "''") & "'" _
                        & ", Adresa='" & Replace(txtAdresa.Text, "'", "''") & "'" _
                        & ", PTT='" & Replace(txtPTT.Text, "'", "''") & "'" _
                        & ", Grad='" & Replace(txtGrad.Text, "'", "''") & "'" _
                        & ", UserLast='" & Replace(myUserName, "'", "''") & "-Kasa: " & GetSetting(myEXEname, "Param", "BrKase", "") & "'" _
                        & ", DatumLast='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "'" _
                        & ", PTT2='" & Replace(txtPTT.Text, "'", "''") & "'" _
                        & ", Drzava='" & Replace(txtDrzava.Text, "'", "''") & "'" _
                        & ", id_drzave=" & nudIDDrzave.Value _
                        & " where ID=" & nudIDKupca.Value & " and MT=" & GetSetting(myEXEname, "Param", "MT", "")
                    MyCommand.CommandText = Sql
                    MyCommand.ExecuteNonQuery()
                End If
            Else
                If nudIDKupca.Value = 0 Then 'unos novog kupca

                    ' Aktivan is always set to 1 and Kupac/Dobavljac come from the checkboxes. The
                    ' trailing SELECT on SCOPE_IDENTITY() in the same batch returns the ID that
                    ' SQL Server generated for this insert.
                    Sql = "INSERT INTO Adresar (MB,PB,NazivTvrtke,Adresa,PTT,Grad,Kupac,Dobavljac,Aktivan,UserOrg,DatumOrg,Drzava,PTT2,id_drzave) VALUES('" & Replace(txtMB.Text, "'", "''") & "','" & Replace(txtOIB.Text, "'", "''") & "','" _
                          & Replace(txtNaziv.Text, "'", "''") & "','" & Replace(txtAdresa.Text, "'", "''") & "','" _
                          & Replace(txtPTT.Text, "'", "''") & "','" & Replace(txtGrad.Text, "'", "''") & "'," _
                          & IIf(chkKupac.Checked, 1, 0) & "," & IIf(chkDobavljac.Checked, 1, 0) & ",1,'" _
                          & Replace(myUserName, "'", "''") & "','" _
                          & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "','" & Replace(txtDrzava.Text, "'", "''") & "','" & Replace(txtPTT.Text, "'", "''") & "'," & nudIDDrzave.Value & "); " _
                          & "SELECT ID from Adresar WHERE (ID = SCOPE_IDENTITY())"
                    MyCommand.CommandText = Sql
                    ' ExecuteScalar returns that generated ID, which goes into nudIDKupca just as
                    ' in the other insert branch.
                    nudIDKupca.Value = MyCommand.ExecuteScalar
                Else

                    ' Unlike the other table, this row is matched on ID alone, with no MT filter,
                    ' and MB is rewritten as well.
                    Sql = "UPDATE Adresar SET MB='" & Replace(txtMB.Text, "'", "''") & "', " _
                        & "PB='" & Replace(txtOIB.Text, "'", "''") & "', " _
                        & "NazivTvrtke='" & Replace(txtNaziv.Text, "'", "''") & "', " _
                        & "Adresa='" & Replace(txtAdresa.Text, "'", "''") & "'," _
                        & "PTT='" & Replace(txtPTT.Text, "'", "''") & "'," _
                        & "Grad='" & Replace(txtGrad.Text, "'", "''") & "', " _
                        & "Kupac=" & IIf(chkKupac.Checked, 1, 0) & ", " _
                        & "Dobavljac=" & IIf(chkDobavljac.Checked, 1, 0) & ", " _
                        & "DatumLast='" & Format(Date.Now, "yyyy-MM-dd HH:mm:ss") & "', " _
                        & "UserLast='" & Replace(myUserName, "'", "''") & "', " _
                        & "Drzava='" & Replace(txtDrzava.Text, "'", "''") & "', " _
                        & "id_drzave=" & nudIDDrzave.Value & ", " _
                        & "PTT2='" & Replace(txtPTT.Text, "'", "''") & "'" _
                        & "WHERE ID=" & nudIDKupca.Value

                    MyCommand.CommandText = Sql
                    MyCommand.ExecuteNonQuery()
                End If
            End If
            ' Stores the saved ID on the finder form before this form closes.
            frmFindKupac.mKupac = nudIDKupca.Value
        Catch ex As Exception
            ' Any database or conversion error ends up here. Exiting before Me.Close keeps the
            ' form open so the user can correct the input and save again.
            moj_msgbox(My.Resources.Greška_pri_spremanju_podataka_1 & vbCrLf & ex.Message, My.Resources.R_1_kupci, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
        ' Closes first, then runs the finder form's own select handler with the same sender and
        ' event arguments so it proceeds with mKupac.
        Me.Close()
        frmFindKupac.btnOdaberi_Click(sender, e)
    End Sub

    Private Sub txtAdresa_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdresa.KeyDown
        ' Enter moves focus to the next control in tab order by sending a Tab keystroke.
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub


    Private Sub txtGrad_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrad.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)

    End Sub

    Private Sub frmNoviKupac_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form without saving.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub txtNaziv_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNaziv.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtAdresa_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdresa.LostFocus
        txtAdresa.BackColor = Color.White
    End Sub

    Private Sub txtGrad_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGrad.LostFocus
        txtGrad.BackColor = Color.White
    End Sub

    Private Sub txtNaziv_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNaziv.LostFocus
        txtNaziv.BackColor = Color.White
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Whatever frmTipkovnica.ABC returns replaces the MB text.
        txtMB.Text = frmTipkovnica.ABC(False, False, False, False, False, "")

        ' The MB lookup runs only while OIB is empty, so an already entered OIB takes precedence
        ' over MB.
        If txtMB.Text <> "" And txtOIB.Text = "" Then
            NađiPoMB()
        End If

    End Sub
    ''' <summary>
    ''' Finds a customer by exact MB match in the table chosen by chkVirmanskiKupac and copies the
    ''' first matching row into the form. When nothing matches and chkNoviKupac is checked, it
    ''' clears the other fields and resets the ID to 0 but keeps the typed MB and OIB, so a save
    ''' then inserts.
    ''' </summary>
    Public Sub NađiPoMB()
        Dim dt As DataTable
        Try
            If Not chkVirmanskiKupac.Checked Then
                'običan kupac
                dt = SelectResult("Select * from AdresarEvidencijski where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and MB='" & Replace(txtMB.Text, "'", "''") & "'", False, Nothing)
                If dt.Rows.Count > 0 Then
                    txtMB.Text = dt.Rows(0)("MB").ToString
                    txtOIB.Text = dt.Rows(0)("PB").ToString
                    txtNaziv.Text = dt.Rows(0)("Naziv").ToString
                    ' Loading the row ID switches a later save from insert to update for this row.
                    nudIDKupca.Value = dt.Rows(0)("ID")
                    txtAdresa.Text = dt.Rows(0)("Adresa").ToString
                    txtGrad.Text = dt.Rows(0)("Grad").ToString
                    txtPTT.Text = dt.Rows(0)("PTT").ToString
                    txtDrzava.Text = dt.Rows(0)("Drzava").ToString
                    ' Val of the text form turns a NULL id_drzave (empty string) into 0.
                    nudIDDrzave.Value = Val(dt.Rows(0)("id_drzave").ToString)
                Else
                    If chkNoviKupac.Checked = True Then
                        txtNaziv.Text = ""
                        nudIDKupca.Value = 0
                        txtAdresa.Text = ""
                        txtGrad.Text = ""
                        txtPTT.Text = ""
                        txtDrzava.Clear()
                        nudIDDrzave.Value = 0
                    End If
                End If
                dt = Nothing
            Else
                ' Adresar keeps the name in NazivTvrtke rather than Naziv.
                dt = SelectResult("Select * from Adresar where MB='" & Replace(txtMB.Text, "'", "''") & "'", False, Nothing)
                If dt.Rows.Count > 0 Then
                    txtMB.Text = dt.Rows(0)("MB").ToString
                    txtOIB.Text = dt.Rows(0)("PB").ToString
                    txtNaziv.Text = dt.Rows(0)("NazivTvrtke").ToString
                    nudIDKupca.Value = dt.Rows(0)("ID")
                    txtAdresa.Text = dt.Rows(0)("Adresa").ToString
                    txtGrad.Text = dt.Rows(0)("Grad").ToString
                    txtPTT.Text = dt.Rows(0)("PTT").ToString
                    txtDrzava.Text = dt.Rows(0)("Drzava").ToString
                    nudIDDrzave.Value = Val(dt.Rows(0)("id_drzave").ToString)
                Else
                    If chkNoviKupac.Checked = True Then
                        txtNaziv.Text = ""
                        nudIDKupca.Value = 0
                        txtAdresa.Text = ""
                        txtGrad.Text = ""
                        txtPTT.Text = ""
                        txtDrzava.Clear()
                        nudIDDrzave.Value = 0
                    End If
                End If
                dt = Nothing
            End If

        Catch ex As Exception
            dt = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup as NađiPoMB, but it matches on the PB column against txtOIB.
    ''' </summary>
    Public Sub NađiPoOIBu()
        Dim dt As DataTable
        Try
            If Not chkVirmanskiKupac.Checked Then
                'obični kupac
                dt = SelectResult("Select * from AdresarEvidencijski where MT=" & GetSetting(myEXEname, "Param", "MT", "0") & " and PB='" & Replace(txtOIB.Text, "'", "''") & "'", False, Nothing)
                If dt.Rows.Count > 0 Then
                    txtMB.Text = dt.Rows(0)("MB").ToString
                    txtOIB.Text = dt.Rows(0)("PB").ToString
                    txtNaziv.Text = dt.Rows(0)("Naziv").ToString
                    nudIDKupca.Value = dt.Rows(0)("ID")
                    txtAdresa.Text = dt.Rows(0)("Adresa").ToString
                    txtGrad.Text = dt.Rows(0)("Grad").ToString
                    txtPTT.Text = dt.Rows(0)("PTT").ToString
                    txtDrzava.Text = dt.Rows(0)("Drzava").ToString
                    nudIDDrzave.Value = Val(dt.Rows(0)("id_drzave").ToString)
                Else
                    If chkNoviKupac.Checked = True Then
                        txtNaziv.Text = ""
                        nudIDKupca.Value = 0
                        txtAdresa.Text = ""
                        txtGrad.Text = ""
                        txtPTT.Text = ""
                        txtDrzava.Clear()
                        nudIDDrzave.Value = 0
                    End If
                End If
                dt = Nothing
            Else
                dt = SelectResult("Select * from Adresar where PB='" & Replace(txtOIB.Text, "'", "''") & "'", False, Nothing)
                If dt.Rows.Count > 0 Then
                    txtMB.Text = dt.Rows(0)("MB").ToString
                    txtOIB.Text = dt.Rows(0)("PB").ToString
                    txtNaziv.Text = dt.Rows(0)("NazivTvrtke").ToString
                    nudIDKupca.Value = dt.Rows(0)("ID")
                    txtAdresa.Text = dt.Rows(0)("Adresa").ToString
                    txtGrad.Text = dt.Rows(0)("Grad").ToString
                    txtPTT.Text = dt.Rows(0)("PTT").ToString
                    txtDrzava.Text = dt.Rows(0)("Drzava").ToString
                    nudIDDrzave.Value = Val(dt.Rows(0)("id_drzave").ToString)
                Else
                    If chkNoviKupac.Checked = True Then
                        txtNaziv.Text = ""
                        nudIDKupca.Value = 0
                        txtAdresa.Text = ""
                        txtGrad.Text = ""
                        txtPTT.Text = ""
                        txtDrzava.Clear()
                        nudIDDrzave.Value = 0
                    End If
                End If
                dt = Nothing
            End If

        Catch ex As Exception
            dt = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Like Button2 for MB, this and the next three handlers overwrite one text box with the value
    ''' returned by frmTipkovnica.ABC.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        txtNaziv.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        txtAdresa.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        txtGrad.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        txtPTT.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' In new-customer mode, all fields and both IDs are cleared before the OIB is entered, so
        ' a search miss cannot leave a previous customer's data behind.
        If chkNoviKupac.Checked Then BrisiPolja()
        txtOIB.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
        ' An empty result shows the "required" message and skips the lookup.
        If Len(txtOIB.Text) = 0 Then
            moj_msgbox(My.Resources.POGREŠAN_UNOS & vbCrLf & vbCrLf & My.Resources.PODATAK_JE_OBAVEZAN, My.Resources.UNOS_OIB_a, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            txtOIB.Text = ""
            txtOIB.Focus()
        Else
            NađiPoOIBu()
        End If
    End Sub

    Private Sub txtMB_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMB.GotFocus
        txtMB.BackColor = Color.FromArgb(255, 255, 192)
        txtMB.Select(0, Len(txtMB.Text))
    End Sub

    Private Sub txtMB_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMB.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtMB_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMB.LocationChanged

    End Sub

    ''' <summary>
    ''' Leaving the MB box triggers the same MB lookup as Button2, again only while OIB is empty.
    ''' </summary>
    Private Sub txtMB_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMB.LostFocus
        txtMB.BackColor = Color.White
        If txtMB.Text <> "" And txtOIB.Text = "" Then
            NađiPoMB()
        End If
    End Sub

    Private Sub txtMB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMB.TextChanged

    End Sub
    Private Sub txtOIB_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOIB.GotFocus
        txtOIB.BackColor = Color.FromArgb(255, 255, 192)
        txtOIB.Select(0, Len(txtOIB.Text))
    End Sub

    Private Sub txtOIB_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOIB.KeyDown
        ' On Enter, an empty or non-numeric OIB clears every field and shows the message. Exit Sub
        ' skips the Tab so focus stays in the OIB box.
        If e.KeyCode = Keys.Enter Then
            If Len(txtOIB.Text) = 0 Or Not IsNumeric(txtOIB.Text) Then
                BrisiPolja()
                moj_msgbox(My.Resources.POGREŠAN_UNOS & vbCrLf & vbCrLf & My.Resources.PODATAK_JE_OBAVEZAN, My.Resources.UNOS_OIB_a, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                txtOIB.Text = ""
                txtOIB.Focus()
                Exit Sub
            Else
                NađiPoOIBu()
            End If
            ' After a lookup, the Tab moves focus onward.
            SendKeys.Send(vbTab)

        End If
    End Sub
    ''' <summary>
    ''' Clears every input, including MB and OIB, and resets both numeric IDs to 0. The next save
    ''' therefore inserts.
    ''' </summary>
    Private Sub BrisiPolja()
        txtOIB.Clear()
        txtNaziv.Clear()
        txtAdresa.Clear()
        txtGrad.Clear()
        txtMB.Clear()
        txtDrzava.Clear()
        txtPTT.Clear()
        nudIDDrzave.Value = 0
        nudIDKupca.Value = 0
    End Sub

    Private Sub txtOIB_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOIB.LostFocus
        txtOIB.BackColor = Color.White
    End Sub

    Private Sub txtOIB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOIB.TextChanged

    End Sub

    Private Sub frmNoviKupac_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtMB.Focus()
        ' OIB may have 13 characters when FiskalnaBlagajna is "1" and 11 otherwise. Together with
        ' the 13-digit check on save, this allows the longer code only in that mode.
        If GetSetting(myEXEname, "Param", "FiskalnaBlagajna", "0") = "1" Then txtOIB.MaxLength = 13 Else txtOIB.MaxLength = 11
        ' NacinRada "0" switches the form to a blue colour scheme. Properties are set through late
        ' binding on the loop variables, so any control type reached here must have them.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            ' Only top-level controls are visited, plus one level inside GroupBoxes. Controls
            ' nested deeper keep their colours.
            For Each ctrl In Me.Controls
                If TypeOf ctrl Is System.Windows.Forms.Label Or TypeOf ctrl Is System.Windows.Forms.Button Or TypeOf ctrl Is System.Windows.Forms.CheckBox Then
                    ctrl.forecolor = Color.MidnightBlue
                    ctrl.backcolor = Color.Transparent
                ElseIf TypeOf ctrl Is System.Windows.Forms.GroupBox Then
                    ctrl.forecolor = Color.MidnightBlue
                    ' Every child of a GroupBox, text boxes included, gets a transparent
                    ' background, unlike top-level text boxes, which get WhiteSmoke.
                    For Each c In ctrl.controls
                        c.backcolor = Color.Transparent
                        c.forecolor = Color.MidnightBlue
                    Next
                ElseIf TypeOf ctrl Is System.Windows.Forms.TextBox Or TypeOf ctrl Is System.Windows.Forms.NumericUpDown Then
                    ctrl.forecolor = Color.MidnightBlue
                    ctrl.backcolor = Color.WhiteSmoke
                ElseIf TypeOf ctrl Is System.Windows.Forms.DataGridView Then
                    ctrl.BackgroundColor = Color.WhiteSmoke
                    ctrl.GridColor = Color.LightSteelBlue
                    ctrl.DefaultCellStyle.ForeColor = Color.MidnightBlue
                    ctrl.DefaultCellStyle.BackColor = Color.WhiteSmoke
                    ctrl.DefaultCellStyle.SelectionBackColor = Color.MidnightBlue
                    ctrl.DefaultCellStyle.SelectionForeColor = Color.WhiteSmoke
                End If
            Next 'ctrl
        End If
    End Sub

    Private Sub txtAdresa_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdresa.TextChanged

    End Sub

    Private Sub txtPTT_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPTT.GotFocus
        txtPTT.BackColor = Color.FromArgb(255, 255, 192)
        txtPTT.Select(0, Len(txtPTT.Text))
    End Sub

    Private Sub txtPTT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPTT.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(vbTab)
    End Sub

    Private Sub txtPTT_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPTT.LostFocus
        txtPTT.BackColor = Color.White
    End Sub

    Private Sub txtPTT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPTT.TextChanged

    End Sub

    Private Sub txtDrzava_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDrzava.TextChanged

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Replaces the country text with the value returned by frmTipkovnica.ABC. nudIDDrzave is
        ' left as it was.
        txtDrzava.Text = frmTipkovnica.ABC(False, False, False, False, False, "")
    End Sub
End Class
