' Lets the user pick receipts within a date range and, after confirmation, reverses each picked
' receipt and creates a replacement from it. KontrolaRacuna stores the mode in nudAuto (0 or 1)
' and shows the form modally. Load then sets the range to the current month, fills the grid
' through Prikazi and, in auto mode, locks the date pickers and the non-fiscal filter. The grid's
' Odabir column holds the selection: clicks, chkNefiskalni and btnOK all read or write it.
' mbCancel, set by btnOdustani, is read by KontrolaRacuna once ShowDialog returns.
Partial Public Class frmKontrolaRacuna
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' mbCancel must be set before Close, because KontrolaRacuna resumes after ShowDialog and
    ''' checks it to decide whether to show frmOstaleFunkcije.
    ''' </summary>
    Private Sub btnOdustani_MouseUp(sender As Object, e As MouseEventArgs) Handles btnOdustani.MouseUp
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub dgv_Click(sender As Object, e As EventArgs) Handles dgv.Click

        Dim oIndex As Integer

        If dgv.RowCount = 0 Then Exit Sub

        ' Only the first selected row is toggled, since Exit For stops the scan. With rows 2 and 5
        ' selected, only row 2 flips its Odabir value.
        For oIndex = 0 To dgv.RowCount - 1
            If dgv.Rows(oIndex).Selected = True Then
                If dgv.Rows(oIndex).Cells("Odabir").Value = True Then
                    dgv.Rows(oIndex).Cells("Odabir").Value = False
                Else
                    dgv.Rows(oIndex).Cells("Odabir").Value = True
                End If
                Exit For
            End If
        Next oIndex


    End Sub

    Private Sub frmKontrolaRacuna_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The range spans the whole current month. For a 30-day month, DaysInMonth returns 30, so
        ' the range runs from day 1 to day 30.
        dtpDatumOd.Value = DateSerial(Date.Now.Year, Date.Now.Month, 1)
        dtpDatumDo.Value = DateSerial(Date.Now.Year, Date.Now.Month, Date.DaysInMonth(Date.Now.Year, Date.Now.Month))

        ' Prikazi runs before the auto-mode settings, so the grid is filled with the current-month
        ' range in both modes.
        Prikazi()

        ' nudAuto acts as the mode flag that KontrolaRacuna writes before showing the form; 1
        ' means auto mode.
        If nudAuto.Value = 1 Then
            dtpDatumOd.Enabled = False
            dtpDatumDo.Enabled = False
            chkOznaciSve.Checked = True
            chkNefiskalni.Enabled = False
        End If

    End Sub

    Public Function KontrolaRacuna(ByVal Auto As Boolean) As Boolean

        If Auto = False Then
            nudAuto.Value = 0
        Else
            nudAuto.Value = 1
        End If

        ' ShowDialog blocks, so Load, the selection handlers and btnOK all run inside this call.
        Me.ShowDialog()

        If mbCancel = True Then
            frmOstaleFunkcije.Show()
            Me.Close()
        End If

    End Function

    Private Sub btnOK_MouseUp(sender As Object, e As MouseEventArgs) Handles btnOK.MouseUp

        ' A cashier that is not fiscalized stops processing unless NijePotrebnoFiskalizirati
        ' reports that fiscalization is not needed.
        If myFiskalizirano = False Then
            If NijePotrebnoFiskalizirati() = False Then

                moj_msgbox("BLAGAJNA NIJE FISKALIZIRANA !", "KONTROLA RAČUNA", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Sub

            End If
        End If

        If dgv.Rows.Count = 0 Then
            Poruka("NEMA RAČUNA !")
            My.Application.DoEvents()
            Exit Sub
        End If

        Dim oIndex As Integer
        Dim oIndex1 As Integer
        Dim imaOdabranih As Boolean = False
        Dim ispisati As Boolean

        ' The loop only checks whether any row is marked, so it stops at the first mark it finds.
        For oIndex = 0 To dgv.Rows.Count - 1
            If dgv.Rows(oIndex).Cells("Odabir").Value = True Then
                imaOdabranih = True
                Exit For
            End If
        Next oIndex

        If imaOdabranih = False Then
            Poruka("NEMA ODABRANIH RAČUNA !")
            My.Application.DoEvents()
            Exit Sub
        End If

        ispisati = False

        ' Answering No leaves before any receipt is touched.
        If moj_msgbox("JESTE LI SIGURNI ?" & vbCrLf & vbCrLf & "SmartPOS će stornirati sve krivo kreirane račune i nakon toga kreirati nove račune !", "KONTROLA RAČUNA", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
            Exit Sub
        End If

        ' In auto mode no printing question is asked and ispisati stays False. Otherwise the
        ' answer decides whether Storno and KreirajNoviRacun print.
        If nudAuto.Value = 0 Then
            If moj_msgbox("ŽELITE LI ISPISATI NOVO KREIRANE RAČUNE ?", "KONTROLA RAČUNA", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
                ispisati = False
            Else
                ispisati = True
            End If
        Else
            ispisati = False
        End If

        ' poruka_radim is called with False before long work and with True after it, and also
        ' before every message box in the loop.
        poruka_radim(False, "", "")
        My.Application.DoEvents()

        ' For each marked row the old receipt is reversed first and, only if that succeeds, a new one
        ' is created from the same ID, Zakljuceni and SlanjePU values. An error message does not stop the loop, so
        ' the remaining marked rows are still handled.
        For oIndex1 = 0 To dgv.Rows.Count - 1
            If dgv.Rows(oIndex1).Cells("Odabir").Value = True Then
                If Storno(dgv.Rows(oIndex1).Cells("ID").Value, dgv.Rows(oIndex1).Cells("Zakljuceni").Value, dgv.Rows(oIndex1).Cells("SlanjePU").Value, ispisati) = False Then
                    poruka_radim(True, "", "")
                    moj_msgbox("GREŠKA PRI STORNIRANJU RAČUNA !" & vbCrLf & vbCrLf & _
                               "Stari ID: " & dgv.Rows(oIndex1).Cells("ID").Value & vbCrLf & _
                               "Datum: " & dgv.Rows(oIndex1).Cells("Datum").Value & vbCrLf & _
                               "Sat: " & dgv.Rows(oIndex1).Cells("Sat").Value & vbCrLf & _
                               "Broj računa: " & dgv.Rows(oIndex1).Cells("BrRacuna").Value, _
                        "KONTROLA RAČUNA", _
                        MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                ElseIf KreirajNoviRacun(dgv.Rows(oIndex1).Cells("ID").Value, dgv.Rows(oIndex1).Cells("Zakljuceni").Value, dgv.Rows(oIndex1).Cells("SlanjePU").Value, ispisati) = False Then
                    poruka_radim(True, "", "")
                    moj_msgbox("GREŠKA PRI KREIRANJU NOVOG RAČUNA !" & vbCrLf & vbCrLf & _
                               "Stari ID: " & dgv.Rows(oIndex1).Cells("ID").Value & vbCrLf & _
                               "Datum: " & dgv.Rows(oIndex1).Cells("Datum").Value & vbCrLf & _
                               "Sat: " & dgv.Rows(oIndex1).Cells("Sat").Value & vbCrLf & _
                               "Broj računa: " & dgv.Rows(oIndex1).Cells("BrRacuna").Value, _
                        "KONTROLA RAČUNA", _
                        MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                End If
            End If
        Next oIndex1

        poruka_radim(True, "", "")

        ' The grid is reloaded with the current date range, so the results of the reversals and
        ' the new receipts appear.
        Prikazi()

    End Sub

    Private Sub chkNefiskalni_CheckedChanged(sender As Object, e As EventArgs) Handles chkNefiskalni.CheckedChanged

        Dim oIndex As Integer
        Dim oIndex1 As Integer

        ' An empty grid resets the box to False. That raises this handler again, which takes the
        ' same branch and leaves with no further change.
        If dgv.RowCount = 0 Then
            chkNefiskalni.Checked = False
            Exit Sub
        End If

        If chkNefiskalni.Checked = True Then
            poruka_radim(False, "", "")
            My.Application.DoEvents()
            For oIndex = 0 To dgv.RowCount - 1
                ' Checking the box replaces any earlier manual marks. For SlanjePU values 0, 1, 0,
                ' the Odabir values become True, False, True.
                If dgv.Rows(oIndex).Cells("SlanjePU").Value = 0 Then
                    dgv.Rows(oIndex).Cells("Odabir").Value = True
                Else
                    dgv.Rows(oIndex).Cells("Odabir").Value = False
                End If
            Next oIndex
            poruka_radim(True, "", "")
        Else
            poruka_radim(False, "", "")
            My.Application.DoEvents()
            ' Unchecking the box clears every mark, including marks made by clicking rows.
            For oIndex1 = 0 To dgv.RowCount - 1
                dgv.Rows(oIndex1).Cells("Odabir").Value = False
            Next oIndex1
            poruka_radim(True, "", "")
        End If

    End Sub

    'ButtonClick
    Private Sub btnPrikazi_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnPrikazi.ClickButtonArea

    End Sub

    ''' <summary>
    ''' Nothing happens here; the OK work runs in btnOK_MouseUp.
    ''' </summary>
    Private Sub btnOK_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnOK.ClickButtonArea

    End Sub

    Private Sub btnOdustani_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btnOdustani.ClickButtonArea


    End Sub

End Class
