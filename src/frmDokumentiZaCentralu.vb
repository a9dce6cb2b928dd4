''' <summary>
''' Opens the ordering, return and inventory dialogs, but each only while a fiscal day is open.
''' Every button asks DatumZBO for a date. If it returns 1 January 2000, the button shows a warning
''' and opens nothing. Any exception is shown in a message box titled with this form's caption.
''' chkFunk decides whether cancelling goes back to frmOstaleFunkcije. FormClosed unchecks it on
''' every close, so it counts only for the current showing.
''' </summary>
Public Class frmDokumentiZaCentralu
    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        ' When chkFunk is checked the form just closes. Otherwise frmOstaleFunkcije is shown
        ' first, so the user lands back on it.
        If chkFunk.Checked Then
            Me.Close()
        Else
            frmOstaleFunkcije.Show()
            Me.Close()
        End If
    End Sub

    Private Sub btnNarucivanje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNarucivanje.Click
        Try
            ' The starting value is replaced at once. 1 January 2000 works only as the marker for
            ' "no open day" in the comparison below.
            Dim dtmDatumZBO As Date = DateSerial(2000, 1, 1)
            dtmDatumZBO = DatumZBO()
            If dtmDatumZBO = DateSerial(2000, 1, 1) Then
                moj_msgbox(My.Resources.FISKALNI_DATUM_NIJE_OTVOREN, My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            ' The dialog is modal, so this form waits until ordering is finished.
            frmNarucivanje.ShowDialog()

        Catch ex As Exception
            moj_msgbox(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnPovrat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPovrat.Click
        Try
            Dim dtmDatumZBO As Date = DateSerial(2000, 1, 1)
            dtmDatumZBO = DatumZBO()
            If dtmDatumZBO = DateSerial(2000, 1, 1) Then
                moj_msgbox(My.Resources.FISKALNI_DATUM_NIJE_OTVOREN, My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            frmPovrat.ShowDialog()
        Catch ex As Exception
            moj_msgbox(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnInventura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInventura.Click
        Try
            Dim dtmDatumZBO As Date = DateSerial(2000, 1, 1)
            dtmDatumZBO = DatumZBO()
            If dtmDatumZBO = DateSerial(2000, 1, 1) Then
                moj_msgbox(My.Resources.FISKALNI_DATUM_NIJE_OTVOREN, My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            frmInventuraUGO.ShowDialog()

        Catch ex As Exception
            moj_msgbox(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub frmDokumentiZaCentralu_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The flag is reset so that a later showing goes back to frmOstaleFunkcije on cancel
        ' unless chkFunk is checked again.
        chkFunk.Checked = False
    End Sub
End Class
