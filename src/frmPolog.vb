''' <summary>
''' Lets the user view and set the cash float amount for the till given by the MT and BrKase
''' settings. The amount is entered through the nudPolog control or an on-screen keypad. On load the
''' form reads the stored value from the Polog table. OK asks for confirmation and passes the amount
''' to polog_blagajne. OK, Cancel and Escape all close the form and show either frmIzbornik or
''' frmOstaleFunkcije, depending on whether the NacinRada setting is "0".
''' </summary>
Public Class frmPolog
    ''' <summary>
    ''' Holds the keypad digits typed so far, as text. It starts as Nothing, which VB concatenation
    ''' and comparison treat as "". Typing straight into nudPolog does not reset it, so later keypad
    ''' presses append to the earlier keypad string.
    ''' </summary>
    Dim UneseniIznos As String

    Private Sub nudPolog_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPolog.GotFocus
        ' Selects all the text so the first keystroke replaces the old amount instead of adding to
        ' it.
        nudPolog.Select(0, Len(nudPolog.Text))
    End Sub

    Private Sub nudPolog_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudPolog.KeyDown
        ' Turns Enter into a Tab keystroke so focus moves to the next control.
        If e.KeyCode = Keys.Enter Then SendKeys.Send(Chr(Keys.Tab))
    End Sub

    Private Sub nudPolog_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPolog.ValueChanged
    End Sub

    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        ' An unset NacinRada defaults to "1", which leads to frmOstaleFunkcije. Only "0" returns
        ' to frmIzbornik.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            frmIzbornik.Show()
        Else
            frmOstaleFunkcije.Show()
        End If
        Me.Close()
    End Sub

    Private Sub frmPolog_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape repeats the Cancel navigation inline, F4 runs the confirmed OK path, and F5 runs
        ' the Cancel handler.
        If e.KeyCode = Keys.Escape Then
            If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
                frmIzbornik.Show()
            Else
                frmOstaleFunkcije.Show()
            End If
            Me.Close()
        ElseIf e.KeyCode = Keys.F4 Then
            btnOK_Click(sender, e)
        ElseIf e.KeyCode = Keys.F5 Then
            btnOdustani_Click(sender, e)
        End If
    End Sub

    Private Sub frmPolog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim DTPolog As DataTable
        ' Any mode other than "0" switches to the dark red theme. Only labels and buttons directly
        ' inside a GroupBox are recoloured.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") <> "0" Then
            Me.BackColor = Color.FromArgb(64, 0, 0)
            For Each ctrGroupBox In Controls
                If TypeOf ctrGroupBox Is GroupBox Then
                    For Each ctl In ctrGroupBox.controls
                        If TypeOf ctl Is Label Or TypeOf ctl Is Button Then
                            ctl.backcolor = Color.FromArgb(64, 0, 0)
                            ctl.forecolor = Color.FromArgb(255, 255, 192)
                        End If
                    Next
                End If
            Next
        End If
        DTPolog = Nothing
        ' Val turns a missing or non-numeric setting into 0. For example, MT "3" and BrKase "2"
        ' build the filter MT=3 and Kasa=2.
        DTPolog = SelectResult("Select Polog from Polog where MT=" & Val(GetSetting(myEXEname, "Param", "MT", "0")) & " and Kasa=" & Val(GetSetting(myEXEname, "Param", "BrKase", "0")), False, Nothing)
        ' Only the first matching row is used. With no row the amount shows 0.
        If DTPolog.Rows.Count > 0 Then
            With nudPolog
                .Value = DTPolog.Rows(0)("Polog")
            End With
        Else
            nudPolog.Value = 0
        End If
        nudPolog.Select(0, Len(nudPolog.Text))
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Answering No returns without saving and leaves the form open.
        If moj_msgbox(My.Resources.Resources.JESTE_LI_SIGURNI0, My.Resources.Resources.POLOG, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = MsgBoxResult.No Then
            Exit Sub
        End If
        polog_blagajne(nudPolog.Value)
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            frmIzbornik.Show()
        Else
            frmOstaleFunkcije.Show()
        End If
        Me.Close()
    End Sub

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        ' The digit is appended to the keypad text, which is then converted to Decimal for the
        ' control. For example, pressing 1 then 2 gives "12", so the value is 12.
        UneseniIznos = UneseniIznos & "1"
        nudPolog.Value = UneseniIznos
    End Sub

    Private Sub btnBackspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackspace.Click
        ' Clears the whole keypad entry rather than removing one character.
        UneseniIznos = ""
        nudPolog.Value = 0
        nudPolog.Select(0, 10)
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        UneseniIznos = UneseniIznos & "2"
        nudPolog.Value = UneseniIznos
    End Sub

    Private Sub btnZarez_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZarez.Click
        ' Allows only one decimal comma. A comma pressed on an empty entry becomes "0,", so comma
        ' then 5 gives "0,5".
        If InStr(UneseniIznos, ",") > 0 Then Exit Sub
        If UneseniIznos = "" Then UneseniIznos = "0"
        UneseniIznos = UneseniIznos & ","
        nudPolog.Value = UneseniIznos
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        UneseniIznos = UneseniIznos & "3"
        nudPolog.Value = UneseniIznos
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        UneseniIznos = UneseniIznos & "4"
        nudPolog.Value = UneseniIznos
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        UneseniIznos = UneseniIznos & "5"
        nudPolog.Value = UneseniIznos
    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        UneseniIznos = UneseniIznos & "6"
        nudPolog.Value = UneseniIznos
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        UneseniIznos = UneseniIznos & "7"
        nudPolog.Value = UneseniIznos
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        UneseniIznos = UneseniIznos & "8"
        nudPolog.Value = UneseniIznos
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        UneseniIznos = UneseniIznos & "9"
        nudPolog.Value = UneseniIznos
    End Sub

    Private Sub btn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click
        ' Leading zeros collapse in the numeric value. Pressing 0 twice gives the text "00" but a
        ' value of 0.
        UneseniIznos = UneseniIznos & "0"
        nudPolog.Value = UneseniIznos
    End Sub

End Class
