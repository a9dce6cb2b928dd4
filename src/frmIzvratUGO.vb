' Shows a modal numeric keypad with rounded corners and returns the number the user enters as a
' Decimal. A caller invokes Num, which sets up the label, the optional comma key and an optional
' starting value, then blocks in ShowDialog. The on-screen digit and comma buttons append to
' txtNum, and the backspace key clears it. OK or Enter validates the text and closes the form,
' while Cancel or Escape sets mbCancel and disposes it. Once the dialog ends, Num reads mbCancel
' and the text to choose between the parsed value and the caller's previous quantity.
Imports System.Drawing.Drawing2D
Imports CButtonLib

Public Class frmIzvratUGO

    ''' <summary>
    ''' Shared between the button handlers and Num. Odustani sets it True and ok sets it False. Num
    ''' reads it after ShowDialog returns. It starts False, so a dialog that ends without either
    ''' call is treated like a confirmation and the text is still validated.
    ''' </summary>
    Dim mbCancel As Boolean
    ''' <summary>
    ''' Removes the border and clips the form to a rounded rectangle. When the stored setting is
    ''' "0", it also restyles every keypad button.
    ''' </summary>
    Private Sub frmIzvratUGO_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

        ' Each corner arc is drawn inside a 120x120 box, so corners get a 60-pixel radius. The
        ' straight edges run between the arcs and CloseFigure joins the last arc to the first.
        ' Width and Height are read only here, so a later resize keeps the old clipping region.
        Dim myGraphicsPath As New GraphicsPath()
        myGraphicsPath.StartFigure()
        myGraphicsPath.AddArc(New Rectangle(0, 0, 120, 120), 180, 90)
        myGraphicsPath.AddLine(120, 0, Me.Width - 120, 0)
        myGraphicsPath.AddArc(New Rectangle(Me.Width - 120, 0, 120, 120), -90, 90)
        myGraphicsPath.AddLine(Me.Width, 120, Me.Width, Me.Height - 120)
        myGraphicsPath.AddArc(New Rectangle(Me.Width - 120, Me.Height - 120, 120, 120), 0, 90)
        myGraphicsPath.AddLine(Me.Width - 120, Me.Height, 120, Me.Height)
        myGraphicsPath.AddArc(New Rectangle(0, Me.Height - 120, 120, 120), 90, 90)
        myGraphicsPath.CloseFigure()
        Me.Region = New Region(myGraphicsPath)


        ' GetSetting falls back to "1" when nothing is stored, so the restyle happens only when
        ' "0" has been saved explicitly under this program name.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            ' Each button gets its own cBlendItems instance rather than sharing one. The same
            ' color is repeated at all three stops, so the fill comes out flat instead of a
            ' visible gradient.
            Dim Blend1 As cBlendItems = New cBlendItems
            With Blend1
                .iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer))}
                ' Stop positions run from 0 to 1 with one stop near the middle. They must match
                ' the three entries in iColor one for one.
                .iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
                btn0.ColorFillBlend = Blend1
                btn0.ForeColor = Color.MidnightBlue
                btn0.BorderShow = True

            End With
            Dim Blend2 As cBlendItems = New cBlendItems
            With Blend2
                .iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer))}
                .iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
                btn1.ColorFillBlend = Blend2
                btn1.ForeColor = Color.MidnightBlue
                btn1.BorderShow = True

            End With
            Dim Blend3 As cBlendItems = New cBlendItems
            With Blend3
                .iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer))}
                .iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
                btn2.ColorFillBlend = Blend3
                btn2.ForeColor = Color.MidnightBlue
                btn2.BorderShow = True

            End With
            Dim Blend4 As cBlendItems = New cBlendItems
            With Blend4
                .iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer))}
                .iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
                btn3.ColorFillBlend = Blend4
                btn3.ForeColor = Color.MidnightBlue
                btn3.BorderShow = True

            End With
            Dim Blend5 As cBlendItems = New cBlendItems
            With Blend5
                .iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer))}
                .iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
                btn4.ColorFillBlend = Blend5
                btn4.ForeColor = Color.MidnightBlue
                btn4.BorderShow = True

            End With
            Dim Blend6 As cBlendItems = New cBlendItems
            With Blend6
                .iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer))}
                .iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
                btn5.ColorFillBlend = Blend6
                btn5.ForeColor = Color.MidnightBlue
                btn5.BorderShow = True

            End With
            Dim Blend7 As cBlendItems = New cBlendItems
            With Blend7
                .iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer))}
                .iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
                btn6.ColorFillBlend = Blend7
                btn6.ForeColor = Color.MidnightBlue
                btn6.BorderShow = True

            End With
            Dim Blend8 As cBlendItems = New cBlendItems
            With Blend8
                .iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer))}
                .iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
                btn7.ColorFillBlend = Blend8
                btn7.ForeColor = Color.MidnightBlue
                btn7.BorderShow = True

            End With
            Dim Blend9 As cBlendItems = New cBlendItems
            With Blend9
                .iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer))}
                .iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
                btn8.ColorFillBlend = Blend9
                btn8.ForeColor = Color.MidnightBlue
                btn8.BorderShow = True

            End With
            Dim Blend10 As cBlendItems = New cBlendItems
            With Blend10
                .iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer))}
                .iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
                btn9.ColorFillBlend = Blend10
                btn9.ForeColor = Color.MidnightBlue
                btn9.BorderShow = True

            End With
            'ZAREZ
            Dim Blend15 As cBlendItems = New cBlendItems
            ' Styles the comma key the same way as the digits. It is styled even when Num hides it
            ' later.
            With Blend15
                .iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer))}
                .iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
                btnZarez.ColorFillBlend = Blend15
                btnZarez.ForeColor = Color.MidnightBlue
                btnZarez.BorderShow = True

            End With
            'BACKSPACE
            Dim Blend16 As cBlendItems = New cBlendItems
            With Blend16
                .iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(176, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(222, Byte), Integer))}
                .iPoint = New Single() {0.0!, 0.5061728!, 1.0!}
                btnBackspace.ColorFillBlend = Blend16
                btnBackspace.ForeColor = Color.MidnightBlue
                btnBackspace.BorderShow = True

            End With
        End If
    End Sub

    ''' <summary>
    ''' Returns the confirmed number, or PrethodnaKol when the user cancels or confirms invalid
    ''' text. For example, Num(False, "x", 5) cancelled returns 5. mPonudjeniIznos uses -1 to mean
    ''' no starting value, so a caller cannot prefill exactly -1. This must be called on a fresh
    ''' instance, because every path disposes the form before returning.
    ''' </summary>
    Public Function Num(ByVal Decimala As Boolean, ByVal Naziv As String, Optional ByVal PrethodnaKol As Decimal = 0, Optional ByVal mIDArtikla As Long = -1, Optional ByVal mPonudjeniIznos As Decimal = -1) As Decimal
        'povratne info
        Dim sPovratna As Decimal = 1
        Dim dt As DataTable = Nothing
        ' For whole-number entry the comma key is hidden. btn0 is widened to 228 so that it fills
        ' the gap the comma key leaves.
        If Decimala = False Then
            btnZarez.Visible = False
            btn0.Width = 228
        End If

        lblNaziv.Text = Naziv

        ' Fills the box with the offered amount before the dialog opens. The first digit tapped
        ' then replaces it only if the whole text is selected.
        If mPonudjeniIznos <> -1 Then
            txtNum.Text = mPonudjeniIznos
        End If

        ' Exceptions from the modal loop are swallowed. Control continues to the mbCancel check
        ' either way.
        Try
            ShowDialog()
        Catch ex As Exception

        End Try

        ' Runs after the modal loop has ended, either through ok calling Close or through Odustani
        ' calling Dispose.
        If Not mbCancel Then
            ' This repeats the check in ok for cases where the dialog ended without passing
            ' through it.
            If Not IsNumeric(txtNum.Text) Then
                Poruka("GREŠKA PRI UNOSU")
                Application.DoEvents()
                Threading.Thread.Sleep(1000)
                txtNum.Clear()
                txtNum.Focus()
                Me.Dispose()
                Return PrethodnaKol
            Else
                ' Convert.ToDecimal uses the current culture. Under a culture with a comma decimal
                ' separator, text "2,5" typed with the comma key becomes 2.5.
                Dispose()
                Return Convert.ToDecimal(txtNum.Text)
            End If
        Else
            ' A cancel never parses the text, even when it holds a valid number.
            Dispose()
            Return PrethodnaKol
        End If

    End Function

    ''' <summary>
    ''' Physical keys are handled here alongside the on-screen buttons. Enter maps to ok and Escape
    ''' maps to Odustani. Delete and Backspace both clear the whole entry through backspace, not a
    ''' single character. Any exception raised by these actions is ignored.
    ''' </summary>
    Private Sub txtNum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNum.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ok()
            ElseIf e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                backspace()
            ElseIf e.KeyCode = Keys.Escape Then
                Odustani()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnBackspace_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnBackspace.MouseUp
        backspace()
    End Sub
    ''' <summary>
    ''' Clears everything rather than removing the last character. The on-screen backspace key and
    ''' the Delete and Back keys all rely on this behavior.
    ''' </summary>
    Sub backspace()
        txtNum.Clear()
    End Sub

    Private Sub btnPlusMinus_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The unary minus converts the text to a number and the assignment converts it back to a
        ' string, so "12" becomes "-12". Empty or non-numeric text is left unchanged.
        If Len(txtNum.Text) > 0 And IsNumeric(txtNum.Text) Then txtNum.Text = -txtNum.Text
    End Sub

    Private Sub btnOdustani_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOdustani.MouseUp
        Odustani()
    End Sub
    ''' <summary>
    ''' Disposing the form ends ShowDialog. Num then sees mbCancel = True and returns the caller's
    ''' previous quantity.
    ''' </summary>
    Public Sub Odustani()
        mbCancel = True
        Dispose()
    End Sub

    Private Sub btnOK_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOK.MouseUp
        ok()
    End Sub

    ''' <summary>
    ''' This is the only path that sets mbCancel to False and closes the form normally. Invalid
    ''' input keeps the dialog open, so the user can retry.
    ''' </summary>
    Public Sub ok()
        ' Poruka shows the message, and DoEvents lets pending painting run before the one-second
        ' pause. Clearing the box and focusing it then leaves the box ready for new input.
        If Not IsNumeric(txtNum.Text) Then
            Poruka("GREŠKA PRI UNOSU")
            Application.DoEvents()
            Threading.Thread.Sleep(1000)
            txtNum.Clear()
            txtNum.Focus()
        Else
            mbCancel = False
            Close()
        End If
    End Sub

    ''' <summary>
    ''' The digit handlers all share one pattern. When the selection covers the whole text, the text
    ''' is cleared first, so a fully selected prefilled value is replaced rather than extended.
    ''' Empty text also satisfies the test, since 0 = 0, and clearing it does nothing. For example,
    ''' "12" fully selected followed by 3 gives "3", and "12" with no selection gives "123".
    ''' </summary>
    Private Sub btn1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn1.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text = txtNum.Text + "1"
    End Sub
    Private Sub btn2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn2.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text = txtNum.Text + "2"
    End Sub
    Private Sub btn3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn3.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text = txtNum.Text + "3"
    End Sub
    Private Sub btn4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn4.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text = txtNum.Text + "4"
    End Sub
    Private Sub btn5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn5.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text = txtNum.Text + "5"
    End Sub
    Private Sub btn6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn6.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text = txtNum.Text + "6"
    End Sub
    Private Sub btn7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn7.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text = txtNum.Text + "7"
    End Sub
    Private Sub btn8_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn8.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text = txtNum.Text + "8"
    End Sub
    Private Sub btn9_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn9.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text = txtNum.Text + "9"
    End Sub
    Private Sub btn0_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn0.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text = txtNum.Text + "0"
    End Sub

    ''' <summary>
    ''' Appends a literal comma without checking whether one is already present. Any malformed
    ''' result is rejected later by IsNumeric in ok or Num.
    ''' </summary>
    Private Sub btnZarez_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnZarez.MouseUp
        If txtNum.SelectionLength = Len(txtNum.Text) Then txtNum.Clear()
        txtNum.Text = txtNum.Text + ","

    End Sub

End Class
