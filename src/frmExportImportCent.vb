''' <summary>
''' Lets the user start one of three central-system actions: an import, browsing items, or a
''' turnover export. Each of the three action handlers first reads the MT and BrKase numbers from
''' saved application settings. It goes on only if the MT row and the matching Kase row both exist
''' and have a non-empty VanjskiID, and otherwise shows a warning and stops. Import asks for
''' confirmation, runs five loading calls in a fixed order, and opens frmArtikliCent if the item
''' call returned rows. The items and export actions open another form and close this one, while
''' exit returns to frmOstaleFunkcije.
''' </summary>
Public Class frmExportImportCent

    Private Sub btnImportCent_MouseUp(sender As Object, e As MouseEventArgs) Handles btnImportCent.MouseUp
        Dim dt As DataTable
        ' GetSetting falls back to "0", and Val plus CLng turn the stored text into a whole
        ' number, so "12abc" gives 12 and "abc" gives 0; the query therefore always receives a
        ' numeric literal.
        Dim dtMT_VanjskiID = modPCKasa.SelectResult("Select VanjskiID from MT where MT=" & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))), False, Nothing)
        If dtMT_VanjskiID.Rows.Count = 0 Then
            moj_msgbox(My.Resources.DEFINIRAJTE_VANJSKIID_ZA_MJEST, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' A row that exists but has an empty VanjskiID gets the same message as a missing row, so
        ' both cases block the import.
        If Len(dtMT_VanjskiID.Rows(0).Item("VanjskiID")) = 0 Then
            moj_msgbox(My.Resources.DEFINIRAJTE_VANJSKIID_ZA_MJEST, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' The register is found by both MT and BrKase, converted the same way as above; only the
        ' first returned row is checked.
        dt = modPCKasa.SelectResult("Select VanjskiID from Kase where MT=" & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))) & " and BrKase=" & CLng(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))), False, Nothing)
        If dt.Rows.Count = 0 Then
            moj_msgbox(My.Resources.DEFINIRAJTE_VANJSKIID_ZA_KASU, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If Len(dt.Rows(0).Item("VanjskiID")) = 0 Then
            moj_msgbox(My.Resources.DEFINIRAJTE_VANJSKIID_ZA_KASU, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' The confirmation comes after all checks and before any loading call, so answering No
        ' leaves the data untouched.
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.UČITAVANJE_PODATAKA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub
        Dim dt_artikli As DataTable = Nothing
        ' The calls run in this order, and only the item call's result is kept; poruka_radim is
        ' called with the same arguments after each one.
        Cent_Odjeli()
        poruka_radim(True, "", "")
        dt_artikli = Cent_Artikli()
        poruka_radim(True, "", "")
        Cent_Cjenik()
        poruka_radim(True, "", "")
        Cent_LoyalityKartice()
        poruka_radim(True, "", "")
        Cent_TipGosta()
        poruka_radim(True, "", "")
        ' The items form opens only when the item call returned a table with at least one row.
        ' This form stays open on this path, unlike the other actions.
        If Not (IsNothing(dt_artikli)) Then
            If dt_artikli.Rows.Count > 0 Then
                ' Set to "1" here and to "0" in btnArtikli_MouseUp, which is the only difference
                ' between the two ways this code opens frmArtikliCent.
                frmArtikliCent.lblNoviArtikli.Text = "1"
                frmArtikliCent.dgvArtikli.DataSource = dt_artikli
                ' Clearing the selection after binding leaves no row selected by default.
                frmArtikliCent.dgvArtikli.ClearSelection()
                frmArtikliCent.Show()
            End If
        End If
    End Sub

    Private Sub btnIzlaz_MouseUp(sender As Object, e As MouseEventArgs) Handles btnIzlaz.MouseUp
        ' The menu form is shown before this one closes, so the user is never left without an open
        ' form.
        frmOstaleFunkcije.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' These are the same four checks as in the import handler, so any change to the validation has
    ''' to be made in all three action handlers.
    ''' </summary>
    Private Sub btnArtikli_MouseUp(sender As Object, e As MouseEventArgs) Handles btnArtikli.MouseUp
        Dim dt As DataTable
        Dim dtMT_VanjskiID = modPCKasa.SelectResult("Select VanjskiID from MT where MT=" & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))), False, Nothing)
        If dtMT_VanjskiID.Rows.Count = 0 Then
            moj_msgbox(My.Resources.DEFINIRAJTE_VANJSKIID_ZA_MJEST, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If Len(dtMT_VanjskiID.Rows(0).Item("VanjskiID")) = 0 Then
            moj_msgbox(My.Resources.DEFINIRAJTE_VANJSKIID_ZA_MJEST, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        dt = modPCKasa.SelectResult("Select VanjskiID from Kase where MT=" & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))) & " and BrKase=" & CLng(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))), False, Nothing)
        If dt.Rows.Count = 0 Then
            moj_msgbox(My.Resources.DEFINIRAJTE_VANJSKIID_ZA_KASU, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If Len(dt.Rows(0).Item("VanjskiID")) = 0 Then
            moj_msgbox(My.Resources.DEFINIRAJTE_VANJSKIID_ZA_KASU, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        frmArtikliCent.lblNoviArtikli.Text = "0"
        frmArtikliCent.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' This runs the same validation and, on success, swaps this form for the export form without
    ''' any confirmation.
    ''' </summary>
    Private Sub btnExportCent_MouseUp(sender As Object, e As MouseEventArgs) Handles btnExportCent.MouseUp
        Dim dt As DataTable
        Dim dtMT_VanjskiID = modPCKasa.SelectResult("Select VanjskiID from MT where MT=" & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))), False, Nothing)
        If dtMT_VanjskiID.Rows.Count = 0 Then
            moj_msgbox(My.Resources.DEFINIRAJTE_VANJSKIID_ZA_MJEST, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If Len(dtMT_VanjskiID.Rows(0).Item("VanjskiID")) = 0 Then
            moj_msgbox(My.Resources.DEFINIRAJTE_VANJSKIID_ZA_MJEST, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        dt = modPCKasa.SelectResult("Select VanjskiID from Kase where MT=" & CLng(Val(GetSetting(myEXEname, "Param", "MT", "0"))) & " and BrKase=" & CLng(Val(GetSetting(myEXEname, "Param", "BrKase", "0"))), False, Nothing)
        If dt.Rows.Count = 0 Then
            moj_msgbox(My.Resources.DEFINIRAJTE_VANJSKIID_ZA_KASU, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If Len(dt.Rows(0).Item("VanjskiID")) = 0 Then
            moj_msgbox(My.Resources.DEFINIRAJTE_VANJSKIID_ZA_KASU, My.Resources.PAŽNJA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        frmExportPrometCent.Show()
        Me.Close()
    End Sub


    ''' <summary>
    ''' These ClickButtonArea handlers are empty; all work for these buttons happens in their
    ''' MouseUp handlers.
    ''' </summary>
    Private Sub btnImportCent_ClickButtonArea(ByVal Sender As System.Object, _
                                            ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnImportCent.ClickButtonArea

    End Sub

    Private Sub btnExportCent_ClickButtonArea(ByVal Sender As System.Object, _
                                              ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnExportCent.ClickButtonArea

    End Sub

    Private Sub btnArtikli_ClickButtonArea(ByVal Sender As System.Object, _
                                           ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnArtikli.ClickButtonArea

    End Sub

End Class
