' Prints a batch of receipts for one location and till over a chosen date range, one receipt at a
' time through IspisRačuna, with a progress bar. Both date boxes are normalised to dd.MM.yyyy
' whenever the picker returns a value or the box loses focus, and btnOK relies on that form.
' poruka_radim(False) is shown before printing, and poruka_radim(True) is called after the batch,
' on Back and on closing. F4 and Escape act as the OK and Back buttons.
Imports System.Threading
Imports System.Data.OleDb

Public Class frmKontrolnaTraka
    ''' <summary>
    ''' Returns to the calling screen: lblTrgovina "0" opens frmOstaleFunkcije, any other text opens
    ''' frmObracun. If the first poruka_radim call throws, it is tried once more, and a second
    ''' failure leaves the handler before the form changes. Me.Close also triggers FormClosing,
    ''' which repeats the call.
    ''' </summary>
    Private Sub btnNazad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNazad.Click
        Try
            poruka_radim(True, "", "") 'ponovno uključivanje badcode skenera (RS232) 
        Catch ex As Exception
            poruka_radim(True, "", "") 'ponovno uključivanje badcode skenera (RS232)
        End Try
        If lblTrgovina.Text = "0" Then
            frmOstaleFunkcije.Show()
        Else
            frmObracun.Show()
        End If
        Me.Close()
    End Sub

    Private Sub btnOd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOd.Click

        ' The picked value is passed through IzrDatum and formatted as dd.MM.yyyy, which is
        ' exactly the 10 characters btnOK checks for.
        txtOd.Text = frmKolicina.NumDatum(False, My.Resources.POČETNI_DATUM, False, 0D, False, False)
        txtOd.Text = Format(IzrDatum(txtOd.Text), "dd.MM.yyyy")


    End Sub

    Private Sub btnDo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDo.Click

        txtDo.Text = frmKolicina.NumDatum(False, My.Resources.ZAVRŠNI_DATUM, False, 0D, False, False)
        txtDo.Text = Format(IzrDatum(txtDo.Text), "dd.MM.yyyy")


    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Checks run in order and stop at the first failure: length of From, length of To, then
        ' IsNumeric on From and on To. Each failure shows the message for the field that failed.
        If (Len(txtOd.Text) <> 10) Then
            Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_OD) : Exit Sub
        End If

        If (Len(txtDo.Text) <> 10) Then
            Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_DO) : Exit Sub
        End If

        If IsNumeric(txtOd.Text) = False Then
            Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_OD)
            Exit Sub
        End If

        If IsNumeric(txtDo.Text) = False Then
            Poruka(My.Resources.POGREŠAN_UNOS_DATUMA_DO)
            Exit Sub
        End If

        ' Answering No cancels before any query is run.
        If moj_msgbox(My.Resources.JESTE_LI_SIGURNI0, My.Resources.KONTROLNA_TRAKA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then Exit Sub

        Try
            Dim aTable As DataTable
            Dim sSql As String = ""
            Dim bZakljuceni As Boolean = False
            ' MT and BrKase come from the stored settings with "0" as the default. CLng makes a
            ' non-numeric setting throw, and the Catch below reports it. The end date gets
            ' 23:59:59 so that the whole last day falls inside the inclusive BETWEEN. ORDER BY ID
            ' sets the print order.
            sSql = "SELECT * from MprGlava WHERE MT=" & CLng(GetSetting(myEXEname, "Param", "MT", "0")) & " and Kasa=" & CLng(GetSetting(myEXEname, "Param", "BrKase", "0")) & " AND (Datum between '" & Format(CDate(txtOd.Text), "yyyy-MM-dd") & "' AND '" & Format(CDate(txtDo.Text), "yyyy-MM-dd 23:59:59") & "') order by MPRGlava.ID"

            aTable = SelectResult(sSql, False, Nothing)
            bZakljuceni = True

            ' When MprGlava has nothing for the period, RacuniG is read instead. bZakljuceni tells
            ' IspisRačuna which of the two tables the ID came from.
            If aTable.Rows.Count = 0 Then
                bZakljuceni = False 'MP
                sSql = "SELECT * from RacuniG WHERE MT=" & CLng(GetSetting(myEXEname, "Param", "MT", "0")) & " and Kasa=" & CLng(GetSetting(myEXEname, "Param", "BrKase", "0")) & " AND (Datum between '" & Format(CDate(txtOd.Text), "yyyy-MM-dd") & "' AND '" & Format(CDate(txtDo.Text), "yyyy-MM-dd 23:59:59") & "') order by RacuniG.ID"
                aTable = SelectResult(sSql, False, Nothing)
            End If

            ' With zero rows the loop never runs, so the bar is only shown and then hidden. During
            ' the loop Value reaches at most Count-1, never Maximum.
            prog1.Maximum = aTable.Rows.Count
            prog1.Value = 0
            prog1.Visible = True

            Dim iCount As Integer

            poruka_radim(False, "", "") 'pripremite ispis te pričekajte...
            My.Application.DoEvents()

            ' The last row passes True as the 14th argument and False as the 5th, and every
            ' earlier row passes the opposite. The table flag is True when StolNaRacunu is "1",
            ' which is also its default. Dostava and BezPoreza come from each row.
            For iCount = 0 To aTable.Rows.Count - 1
                prog1.Value = iCount
                If iCount = aTable.Rows.Count - 1 Then
                    IspisRačuna(aTable.Rows(iCount)("ID"), IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, False, bZakljuceni, False, True, "", IIf(aTable.Rows(iCount)("Dostava"), True, False), IIf(aTable.Rows(iCount)("BezPoreza"), True, False), False, chkExportToFile.Checked, True, False, Nothing, False, False)
                Else
                    IspisRačuna(aTable.Rows(iCount)("ID"), IIf(GetSetting(myEXEname, "Param", "StolNaRacunu", "1") = "1", True, False), False, False, True, bZakljuceni, False, True, "", IIf(aTable.Rows(iCount)("Dostava"), True, False), IIf(aTable.Rows(iCount)("BezPoreza"), True, False), False, chkExportToFile.Checked, False, False, Nothing, False, False)
                End If

                If chkExportToFile.Checked = False Then
                    ' The pause applies only when printing rather than exporting, and only when a
                    ' Sleep setting exists. Adding the text to 0 turns it into a number, so "500"
                    ' waits 500 ms between receipts.
                    If GetSetting(myEXEname, "Param", "Sleep", "") <> "" Then System.Threading.Thread.Sleep(0 + GetSetting(myEXEname, "Param", "Sleep", "500"))
                End If
            Next

            prog1.Value = 0
            prog1.Visible = False

            poruka_radim(True, "", "") 'prekini s porukama..
        Catch ex As Exception
            ' Any failure in the queries or the loop ends the whole batch at that point. Receipts
            ' already sent stay printed.
            moj_msgbox(ex.Message, My.Resources.Kontrolna_traka0, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Runs on every way the form closes, so the poruka_radim(True) call, with one retry, is not
    ''' skipped even when the form is closed without the Back button.
    ''' </summary>
    Private Sub frmKontrolnaTraka_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            poruka_radim(True, "", "") 'ponovno uključivanje badcode skenera (RS232) 
        Catch ex As Exception
            poruka_radim(True, "", "") 'ponovno uključivanje badcode skenera (RS232)
        End Try
    End Sub

    Private Sub frmKontrolnaTraka_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try

            ' Exceptions from the forwarded handlers that escape their own catches are swallowed
            ' here.
            If e.KeyCode = Keys.F4 Then btnOK_Click(sender, e)
            If e.KeyCode = Keys.Escape Then btnNazad_Click(sender, e)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmKontrolnaTraka_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The size must be set before the path is built, because every arc and line is placed from
        ' Width and Height. The 40×40 arc boxes give corners of radius 20.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.Height = 281
        Me.Width = 442

        Dim objGraphicsPath As New System.Drawing.Drawing2D.GraphicsPath
        objGraphicsPath.StartFigure()
        objGraphicsPath.AddArc(New Rectangle(0, 0, 40, 40), 180, 90)
        objGraphicsPath.AddLine(40, 0, Me.Width - 40, 0)
        objGraphicsPath.AddArc(New Rectangle(Me.Width - 40, 0, 40, 40), -90, 90)
        objGraphicsPath.AddLine(Me.Width, 40, Me.Width, Me.Height - 40)
        objGraphicsPath.AddArc(New Rectangle(Me.Width - 40, Me.Height - 40, 40, 40), 0, 90)
        objGraphicsPath.AddLine(Me.Width - 40, Me.Height, 40, Me.Height)
        objGraphicsPath.AddArc(New Rectangle(0, Me.Height - 40, 40, 40), 90, 90)
        objGraphicsPath.CloseFigure()
        Me.Region = New Region(objGraphicsPath)

        ' The two NacinRada reads use different defaults ("1" and "0"), so when the setting is
        ' missing neither branch changes anything. "0" tints the background, and "2" shows the
        ' F4/Esc hint labels.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
        End If

        If GetSetting(myEXEname, "Param", "NacinRada", "0") = "2" Then
            lblEsc.Visible = True
            lblF4.Visible = True
        Else
            lblEsc.Visible = False
            lblF4.Visible = False
        End If

        ' Export to file is offered only when RacuniRAWIspis is "0". In both cases the box starts
        ' unchecked.
        If GetSetting(myEXEname, "Param", "RacuniRAWIspis", "1") = "0" Then
            chkExportToFile.Checked = False
            chkExportToFile.Visible = True
        Else
            chkExportToFile.Checked = False
            chkExportToFile.Visible = False
        End If
    End Sub

    Private Sub txtOd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOd.KeyDown
        ' Enter is turned into Tab so focus moves on, which raises LostFocus and normalises the
        ' date.
        If e.KeyCode = Keys.Enter Then SendKeys.Send(Chr(Keys.Tab))
    End Sub

    Private Sub txtOd_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOd.LostFocus
        ' Reformats dates that were typed by hand, not only those that came from the picker.
        txtOd.Text = Format(IzrDatum(txtOd.Text), "dd.MM.yyyy")
    End Sub

    Private Sub txtDo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDo.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send(Chr(Keys.Tab))
    End Sub

    Private Sub txtDo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDo.LostFocus
        txtDo.Text = Format(IzrDatum(txtDo.Text), "dd.MM.yyyy")
    End Sub

    Private Sub txtOd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOd.TextChanged

    End Sub

    Private Sub txtDo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDo.TextChanged

    End Sub

    Private Sub chkExportToFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExportToFile.CheckedChanged
        ' Only checking the box shows the instructions for file export; unchecking it is silent.
        If chkExportToFile.Checked = True Then
            moj_msgbox(My.Resources.ZA_ISPIS_KONTROLNE_TRAKE_U_DAT & vbCrLf & vbCrLf & My.Resources._1_Instalirajte_program_koji_v & vbCrLf & My.Resources._2_Nakon_instalacije_programa_ _
                       & vbCrLf & My.Resources._3_Ispišite_kontrolnu_traku_za & vbCrLf & My.Resources._4_U_kasi_vratite_postavke_za_, My.Resources.ISPIS_U_DATOTEKU, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
    End Sub
End Class
