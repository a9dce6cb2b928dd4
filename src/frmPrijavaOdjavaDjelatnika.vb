' Keypad form for an operator to sign in or out of working time: the digit buttons build a code in
' txtPrijava, and OK or Enter passes it to Potvrda. Potvrda checks the code with LoginOK, then
' counts today's records for myMT and myID whose Odjava still holds 1900-01-01 to choose between
' signing in and signing out. It asks for confirmation and calls PrijaviOdjaviDjelatnika. Izlaz,
' reached by the exit button or Escape, clears the entry and closes. On load the form becomes
' borderless with rounded corners and can switch to another colour scheme.
Imports System.Drawing.Drawing2D

Public Class frmPrijavaOdjavaDjelatnika
    Private Sub btn1_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn1.MouseUp
        ' Each digit button appends its digit on mouse release, and nothing limits the length of
        ' the entry.
        txtPrijava.Text = txtPrijava.Text + "1"

    End Sub

    Private Sub btn2_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn2.MouseUp
        txtPrijava.Text = txtPrijava.Text + "2"

    End Sub

    Private Sub brn3_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles brn3.MouseUp
        txtPrijava.Text = txtPrijava.Text + "3"
    End Sub

    Private Sub btn4_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn4.MouseUp
        txtPrijava.Text = txtPrijava.Text + "4"
    End Sub

    Private Sub btn5_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn5.MouseUp
        txtPrijava.Text = txtPrijava.Text + "5"
    End Sub

    Private Sub btn6_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn6.MouseUp
        txtPrijava.Text = txtPrijava.Text + "6"
    End Sub

    Private Sub btn7_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn7.MouseUp
        txtPrijava.Text = txtPrijava.Text + "7"
    End Sub

    Private Sub btn8_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn8.MouseUp
        txtPrijava.Text = txtPrijava.Text + "8"
    End Sub

    Private Sub btn9_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn9.MouseUp
        txtPrijava.Text = txtPrijava.Text + "9"
    End Sub

    Private Sub btn0_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn0.MouseUp
        txtPrijava.Text = txtPrijava.Text + "0"
    End Sub

    Private Sub btnBackspace_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnBackspace.MouseUp
        ' Empties the whole entry rather than removing the last digit.
        txtPrijava.Clear()
    End Sub

    Private Sub btnOk_MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOk.MouseUp
        Potvrda()
    End Sub

    Private Sub Potvrda()
        Try
            ' A result of 0 from LoginOK rejects the code: the entry is wiped so the next attempt
            ' starts empty, and no record is touched.
            If LoginOK(True, txtPrijava.Text, "Username") = 0 Then
                txtPrijava.Text = ""
                Exit Sub
            End If

            ' Counts this operator's records for the fiscal date from DatumZBO whose Odjava still
            ' holds 1900-01-01. The date is written into the SQL text as yyyy-MM-dd.
            Dim DT = SelectResult("select count(*) uk from PrijavaOdjavaDjelatnika where MT=" & myMT & " and IDOper=" & myID & " and FiskalniDatum  = '" & Format(DatumZBO(), "yyyy-MM-dd") & "' and Odjava='1900-01-01'", False, Nothing)

            ' Zero such records means this branch signs in, while a count of 1 or more takes the
            ' sign-out branch. Answering No to either prompt leaves the form open with the code
            ' still typed.
            If DT.Rows(0)("uk") = 0 Then 'prijava
                If moj_msgbox(My.Resources.PRIJAVA1 & vbCrLf & vbCrLf & My.Resources.JESTE_LI_SIGURNI0, My.Resources.RADNO_VRIJEME_PRIJAVA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbNo Then Exit Sub
                ' The second argument is True for sign-in and False for sign-out. The other
                ' arguments are the same in both branches.
                PrijaviOdjaviDjelatnika(myID, True, False, Date.MinValue)
            Else
                If moj_msgbox(My.Resources.ODJAVA0 & vbCrLf & vbCrLf & My.Resources.JESTE_LI_SIGURNI0, My.Resources.RADNO_VRIJEME_ODJAVA, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = vbNo Then Exit Sub
                PrijaviOdjaviDjelatnika(myID, False, False, Date.MinValue)
            End If
            txtPrijava.Clear()
            ' The login form or menu that opened this form (ShowDialog) is still open under it.
            Me.Close()

        Catch ex As Exception

            ' Any failure in the check, the query or the recording is shown with its message, and
            ' the form stays open.
            moj_msgbox(My.Resources.GREŠKA_PRI_PRIJAVI_ODJAVI_RADN & vbCrLf & vbCrLf & ex.Message, My.Resources.PRIJAVA_ODJAVA_RADNOG_VREMENA, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub btnIzlaz_MouseUp(sender As Object, e As MouseEventArgs) Handles btnIzlaz.MouseUp
        Izlaz()
    End Sub
    Private Sub Izlaz()
        txtPrijava.Clear()
        Me.Close()

    End Sub

    Private Sub frmPrijavaOdjavaDjelatnika_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Returns keyboard focus to the entry each time the form is activated, so typed keys reach
        ' txtPrijava_KeyDown.
        txtPrijava.Focus()
    End Sub

    Private Sub frmPrijavaOdjavaDjelatnika_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.FormBorderStyle = FormBorderStyle.None
        ' Creating a region
        Dim mPath As New GraphicsPath
        mPath.StartFigure()
        ' Each corner is a 90-degree arc in a 120-pixel square, a radius of 60. For a
        ' 400-pixel-wide form the top edge runs from x=120 to x=280. The Width and Height at load
        ' fix the outline.
        mPath.AddArc(New Rectangle(0, 0, 5 * 24, 5 * 24), 180, 90)
        mPath.AddLine(5 * 24, 0, Me.Width - 5 * 24, 0)
        mPath.AddArc(New Rectangle(Me.Width - 5 * 24, 0, 5 * 24, 5 * 24), -90, 90)
        mPath.AddLine(Me.Width, 5 * 24, Me.Width, Me.Height - 5 * 24)
        mPath.AddArc(New Rectangle(Me.Width - 5 * 24, Me.Height - 5 * 24, 5 * 24, 5 * 24), 0, 90)
        mPath.AddLine(Me.Width - 5 * 24, Me.Height, 5 * 24, Me.Height)
        mPath.AddArc(New Rectangle(0, Me.Height - 5 * 24, 5 * 24, 5 * 24), 90, 90)

        mPath.CloseFigure()

        ' Setting a region to an object
        Me.Region = New Region(mPath)

        ' Reads NacinRada under myEXEname with a default of "1". Only "0" switches to the light
        ' steel blue scheme.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then 'promjena boja za  totalkomanda format
            Me.BackColor = Color.LightSteelBlue
            ' Labels and buttons on the form are recoloured, as is every child of a GroupBox one
            ' level down, while deeper controls keep their colours. The late-bound forecolor calls
            ' need Option Strict Off.
            For Each c As Object In Me.Controls
                If TypeOf (c) Is Label Or TypeOf (c) Is Button Then
                    c.forecolor = Color.MidnightBlue
                ElseIf TypeOf (c) Is GroupBox Then
                    For Each cc As Object In c.controls
                        cc.forecolor = Color.MidnightBlue
                    Next
                End If
            Next
        End If

    End Sub

    Private Sub txtPrijava_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrijava.KeyDown
        ' Enter confirms like the OK button and Escape exits like the exit button. Other keys are
        ' left to the text box.
        If e.KeyCode = Keys.Enter Then
            Potvrda()
            Exit Sub
        End If
        If e.KeyCode = Keys.Escape Then
            Izlaz()
            Exit Sub
        End If
    End Sub

    Private Sub txtPrijava_TextChanged(sender As Object, e As EventArgs) Handles txtPrijava.TextChanged
    End Sub

    Private Sub btnOk_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOk.ClickButtonArea
    End Sub

End Class
