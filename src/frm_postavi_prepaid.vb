''' <summary>
''' Form for viewing and saving prepaid and deposit/withdrawal settings for the internal cash
''' register. On Shown it reads the flags from the first row of the config table and the other
''' values from the application settings store, and it records the loaded register number in Me.Tag.
''' The save button compares the edited number with Me.Tag and asks for confirmation. It then
''' creates the register row if needed, updates config, mirrors the flags into module-level
''' variables and writes the settings back. Me.Tag is then reset as the baseline for the next save.
''' </summary>
Public Class frm_postavi_prepaid

    Private Sub frm_postavi_prepaid_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btn_odustani_Click(sender As Object, e As EventArgs) Handles btn_odustani.Click
        Me.Close()

    End Sub

    Private Sub rb_smart_prepaid_CheckedChanged(sender As Object, e As EventArgs) Handles rb_smart_prepaid.CheckedChanged
        ' Picking the other radio button also fires this handler by unchecking this one, so the
        ' URL group reappears.
        gb_url.Visible = Not (rb_smart_prepaid.Checked)
    End Sub

    Private Sub btn_postavi_sve_Click(sender As Object, e As EventArgs) Handles btn_postavi_sve.Click
        ' Me.Tag holds the number loaded in Shown or last saved. For example, if 3 was loaded and
        ' 5 is entered, the user is warned, and answering No returns before anything is written.
        If nudBrKaseInt.Value <> CInt(Me.Tag) Then
            If moj_msgbox("Promijenili ste oznaku interne blagajne !!!" + vbLf + "Jeste li sigurni da želite nastaviti ?", "Oprez", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
        End If

        If moj_msgbox("Ova funkcija postavit će sve parametre za prepaid" + vbLf + "prema unesenim podacima." + vbLf + "Jeste li sigurni da želite nastaviti ?", "Prepaid", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub

        Dim SqlString As String = ""
        Dim SQLc As New SqlClient.SqlCommand("", myConnection)

        Try

            ' Inserts a row for the chosen number only if none exists, copying the columns of the
            ' current register's row (myMT, myKasa) and forcing aktivno=1, hotel=0, promjena=1 and
            ' InternaBlagajna=1. If the current register has no row, the select yields nothing and
            ' no row is inserted.
            SqlString = "if not exists(select * from kase where mt=" & myMT & " and BrKase=" & nudBrKaseInt.Value & ")" _
                                & "insert into kase(mt,brkase,nazivkase,userorg,datumorg,posprinterid,hea1,hea2,hea3,hea4,hea5,tra1,tra2,tra3,tra4,tra5,BoldHea1,BoldHea2,BoldHea3,BoldHea4,BoldHea5,boldtra1,boldtra2,boldtra3,boldtra4,boldtra5,aktivno,hotel,funk1,funk2,funk3,funk4,funk5,funk6,funk7,funk8,funk9,funk10,funk11,funk12,funk13,funk14,vanjskiid,infokomstatus,KategorijaCijene, POSPrinterID2,promjena,FiscalPhone,opcija,InternaBlagajna)" _
                                & "select mt," & nudBrKaseInt.Value & ",nazivkase," & "@UserName" & ",getdate(),posprinterid,hea1,hea2,hea3,hea4,hea5,tra1,tra2,tra3,tra4,tra5,BoldHea1,BoldHea2,BoldHea3,BoldHea4,BoldHea5,boldtra1,boldtra2,boldtra3,boldtra4,boldtra5,1,0" _
                                & ",funk1,funk2,funk3,funk4,funk5,funk6,funk7,funk8,funk9,funk10,funk11,funk12,funk13,funk14,vanjskiid,0,KategorijaCijene, POSPrinterID2,1,0,opcija,1" _
                                & " from kase where mt=" & myMT & " and brkase=" & myKasa

            SQLc.CommandText = SqlString
            ' A null user name is sent as an empty string. The parameters are cleared afterwards
            ' because the same command object is reused for the update, which has no parameters.
            SQLc.Parameters.AddWithValue("@UserName", If(myUserName, ""))
            SQLc.ExecuteNonQuery()
            SQLc.Parameters.Clear()

            ' The update has no WHERE clause, so it sets these flags on every config row, while
            ' Shown reads only the first row.
            SqlString = "update config" _
                & " set " _
                & " UplateIsplate=" & IIf(chkUplateIsplate.Checked, 1, 0) _
                & "," _
                & " FiskUplate=" & IIf(chkFiskUplate.Checked, 1, 0) _
                & "," _
                & " FiskIsplate=" & IIf(chkFiskIsplate.Checked, 1, 0) _
                & "," _
                & " NovaUplataIsplata=" & IIf(chkNovaUplataIsplata.Checked, 1, 0)

            SQLc.CommandText = SqlString
            SQLc.ExecuteNonQuery()

            ' Copies the flags into the module-level variables so the rest of the program sees the
            ' new values without re-reading config.
            mUplateIsplate = chkUplateIsplate.Checked
            mFiskUplate = chkFiskUplate.Checked
            mFiskIsplate = chkFiskIsplate.Checked
            mNovaUplataIsplata = chkNovaUplataIsplata.Checked

            ' Reached only if both SQL statements succeeded; an exception in either skips all
            ' setting writes and shows the error.
            SaveSetting(myEXEname, "Param", "BrKaseInt", nudBrKaseInt.Value)
            SaveSetting(myEXEname, "Param", "Prepaid", IIf(chkPrepaid.Checked, 1, 0))
            SaveSetting(myEXEname, "Param", "PrepaidTerminalID", txtPrepaidTerminalID.Text)

            SaveSetting(myEXEname, "Param", "PrepaidURLuser", txtPrepaidURLUser.Text)
            SaveSetting(myEXEname, "Param", "PrepaidURLpass", txtPrepaidURLPwd.Text)
            ' The smart option stores the fixed marker string in place of the typed URL, and Shown
            ' uses that marker to pick the radio button again.
            If rb_smart_prepaid.Checked Then
                SaveSetting(myEXEname, "Param", "PrepaidURL", "GG_GRUPA")
            Else
                SaveSetting(myEXEname, "Param", "PrepaidURL", txtPrepaidURL.Text)
            End If
            ' Keeps later saves from warning again about the number just saved.
            Me.Tag = nudBrKaseInt.Value

            moj_msgbox("Prepaid postavke spremljene !", "Prepaid", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Catch ex As Exception

            moj_msgbox("Greška pri postavljanju prepaida !" + vbLf + ex.Message, "Uuups", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub frm_postavi_prepaid_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Try
            ' An empty config table makes Rows(0) throw, which is caught below and closes the
            ' form.
            Dim TempDT As DataTable = SelectResult("select * from config", False, Nothing)

            chkUplateIsplate.Checked = TempDT.Rows(0)("UplateIsplate")
            chkFiskUplate.Checked = TempDT.Rows(0)("FiskUplate")
            chkFiskIsplate.Checked = TempDT.Rows(0)("FiskIsplate")
            chkNovaUplataIsplata.Checked = TempDT.Rows(0)("NovaUplataIsplata")

            ' A missing setting yields 0. A stored value outside the control's Minimum/Maximum
            ' makes the assignment throw and close the form.
            nudBrKaseInt.Value = CDec(GetSetting(myEXEname, "Param", "BrKaseInt", "0"))
            ' Save writes 1 or 0, which CBool turns into True or False.
            chkPrepaid.Checked = CBool(GetSetting(myEXEname, "Param", "Prepaid", "0"))
            txtPrepaidURL.Text = GetSetting(myEXEname, "Param", "PrepaidURL", "")
            txtPrepaidTerminalID.Text = GetSetting(myEXEname, "Param", "PrepaidTerminalID", "")

            txtPrepaidURLUser.Text = GetSetting(myEXEname, "Param", "PrepaidURLUser", "")
            txtPrepaidURLPwd.Text = GetSetting(myEXEname, "Param", "PrepaidURLPass", "")
            ' With the marker, the URL text box still shows the marker string, but checking the
            ' smart button hides the group through its handler.
            If GetSetting(myEXEname, "Param", "PrepaidURL", "") = "GG_GRUPA" Then
                rb_smart_prepaid.Checked = True
            Else
                rb_prepaid_ostalo.Checked = True
            End If

            Me.Tag = nudBrKaseInt.Value
        Catch ex As Exception
            moj_msgbox("Greška pri čitanju prepaid postavki !" + vbLf + ex.Message, "Uuups", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Me.Close()
        End Try
    End Sub

    Private Sub nudBrKaseInt_GotFocus(sender As Object, e As EventArgs) Handles nudBrKaseInt.GotFocus
        ' Selecting the text on focus lets typing replace the whole value instead of inserting
        ' into it.
        nudBrKaseInt.Select(0, 10)
    End Sub

    Private Sub nudBrKaseInt_ValueChanged(sender As Object, e As EventArgs) Handles nudBrKaseInt.ValueChanged

    End Sub
End Class
