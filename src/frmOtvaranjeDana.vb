' Opens a fiscal day for a date the user picks. The form clips itself to a rounded rectangle,
' defaults the date to today, and adjusts its colours and shortcut hints from the stored NacinRada
' setting. F4 and Escape run the prepare and cancel buttons. A successful otvaranje_fiskalnog_dana
' call, like cancelling, shows a follow-up form chosen by NacinRada or nudForma and then closes
' this form; a failed call re-enables the inputs and shows an error.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Public Class frmOtvaranjeDana
    Private Sub frmOtvaranjeDana_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Me.FormBorderStyle = FormBorderStyle.None
        ' The region is rebuilt from the current Width and Height, the same way Load builds it, so
        ' the corners stay rounded on every activation. Each corner arc sits in a 120x120 box, so
        ' for a 400-pixel-wide form the top edge runs from x=120 to x=280.
        Dim myPath As New GraphicsPath
        With myPath
            .StartFigure()

            .AddArc(New Rectangle(0, 0, 120, 120), 180, 90)
            .AddLine(120, 0, Me.Width - 120, 0)
            .AddArc(New Rectangle(Me.Width - 120, 0, 120, 120), -90, 90)
            .AddLine(Me.Width, 120, Me.Width, Me.Height - 120)
            .AddArc(New Rectangle(Me.Width - 120, Me.Height - 120, 120, 120), 0, 90)
            .AddLine(Me.Width - 120, Me.Height, 120, Me.Height)
            .AddArc(New Rectangle(0, Me.Height - 120, 120, 120), 90, 90)

            .CloseFigure()
        End With
        Me.Region = New Region(myPath)
        myPath.Dispose()

    End Sub

    Private Sub frmOtvaranjeDana_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Any exception raised by the button handlers is caught here and ignored, so a key press
        ' never surfaces an error.
        Try
            Select Case e.KeyCode
                Case Keys.F4
                    Call btnPripremi_Click(sender, e)
                Case Keys.Escape
                    Call btnOdustani_Click(sender, e)
            End Select
        Catch ex As Exception
        End Try

    End Sub

    Private Sub frmOtvaranjeDana_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.FormBorderStyle = FormBorderStyle.None
        Dim myPath As New GraphicsPath
        With myPath
            .StartFigure()

            .AddArc(New Rectangle(0, 0, 120, 120), 180, 90)
            .AddLine(120, 0, Me.Width - 120, 0)
            .AddArc(New Rectangle(Me.Width - 120, 0, 120, 120), -90, 90)
            .AddLine(Me.Width, 120, Me.Width, Me.Height - 120)
            .AddArc(New Rectangle(Me.Width - 120, Me.Height - 120, 120, 120), 0, 90)
            .AddLine(Me.Width - 120, Me.Height, 120, Me.Height)
            .AddArc(New Rectangle(0, Me.Height - 120, 120, 120), 90, 90)

            .CloseFigure()
        End With
        Me.Region = New Region(myPath)
        myPath.Dispose()

        dtpDatum.Value = Date.Now.Date

        ' This read defaults to "1" while the reads below default to "0". With no stored value,
        ' the colours are left unchanged but the F4/Esc labels are shown.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then

            Me.BackColor = Color.LightSteelBlue
            btnOdustani.BackColor = Color.Transparent
            btnPripremi.BackColor = Color.Transparent

        End If

        If GetSetting(myEXEname, "Param", "NacinRada", "0") = "2" Or GetSetting(myEXEname, "Param", "NacinRada", "0") = "0" Then
            lblEsc.Visible = True
            lblF4.Visible = True
        Else
            lblEsc.Visible = False
            lblF4.Visible = False
        End If

        If GetSetting(myEXEname, "Param", "NacinRada", "0") = "" Then dtpDatum.TabStop = True

    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        ' Checked in order: mode 2 shows the login form, mode 0 shows the menu, and otherwise the
        ' form shown depends on nudForma being 1. If none match, the form only closes.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "2" Then
            Call frmLoginUGO.Show()
        ElseIf GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Call frmIzbornik.Show()
        ElseIf nudForma.Value = 1 Then
            Call frmOstaleFunkcije.Show()
        End If
        Me.Close()
    End Sub

    Private Sub btnPripremi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPripremi.Click

        ' Only the hiding of prog1 and lblArtikli outlasts this block, because the next lines
        ' disable the inputs again.
        If Not DatumZBO() = DateSerial(2000, 1, 1) Then
            btnPripremi.Enabled = True
            btnOdustani.Enabled = True
            dtpDatum.Enabled = True
            prog1.Visible = False
            lblArtikli.Visible = False
        End If

        ' The inputs stay disabled while the day is being opened and are re-enabled only on
        ' failure.
        btnPripremi.Enabled = False
        btnOdustani.Enabled = False
        dtpDatum.Enabled = False

        ' Passes the selected date with False; a False result is treated as failure.
        If otvaranje_fiskalnog_dana(dtpDatum.Value, False) = False Then
            poruka_radim(True, "", "")
            btnPripremi.Enabled = True
            btnOdustani.Enabled = True
            dtpDatum.Enabled = True
            prog1.Visible = False
            lblArtikli.Visible = False
            moj_msgbox(My.Resources.GREŠKA_PRI_OTVARANJU_DANA, My.Resources.OTVARANJE_DANA, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            ' Uses the same routing as cancelling, so after a successful opening the user lands on
            ' the same next form.
            If GetSetting(myEXEname, "Param", "NacinRada", "1") = "2" Then
                Call frmLoginUGO.Show()
            ElseIf GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
                Call frmIzbornik.Show()
            ElseIf nudForma.Value = 1 Then
                Call frmOstaleFunkcije.Show()
            End If
            Me.Close()
        End If


    End Sub

End Class
