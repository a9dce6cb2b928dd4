''' <summary>
''' Shows a choice screen that opens one of two forms after a permission check, or returns to a
''' menu. Keyboard shortcuts call the same button handlers. A stored "NacinRada" setting (default
''' "1") decides which menu the exit returns to and, on load, whether the form is recoloured.
''' </summary>
Public Class frmPregledRacunaOdabir

    Private Sub btnIzlaz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIzlaz.Click

        ' A value of "0" returns to frmIzbornik; any other value, including the default "1" when
        ' nothing is stored, returns to frmOstaleFunkcije.
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            frmIzbornik.Show()
            Me.Close()
        Else
            frmOstaleFunkcije.Show()
            Me.Close()
        End If

    End Sub

    Private Sub btnNezakljuceni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNezakljuceni.Click
        ' If DozvolaOK returns False for code 213, the handler exits and this form stays open.
        If Not DozvolaOK(213, myID, True) Then Exit Sub

        frmMojiRacuni_1024.Show()
        Me.Close()

    End Sub

    Private Sub btnZakljuceni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZakljuceni.Click
        If Not DozvolaOK(347, myID, True) Then Exit Sub

        frmMojiRacuniZakljOdabir.Show()
        Me.Close()

    End Sub

    Private Sub frmPregledRacunaOdabirTRG_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape and F5 both exit, F7 and F8 mirror the two buttons, and all other keys are
        ' ignored.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.F5 Then
            btnIzlaz_Click(sender, e)
        Else
            If e.KeyCode = Keys.F7 Then
                btnNezakljuceni_Click(sender, e)
            Else
                If e.KeyCode = Keys.F8 Then
                    btnZakljuceni_Click(sender, e)
                End If
            End If
        End If
    End Sub

    Private Sub frmPregledRacunaOdabirTRG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If GetSetting(myEXEname, "Param", "NacinRada", "1") = "0" Then
            Me.BackColor = Color.LightSteelBlue
            ' Only direct children and controls one level inside a GroupBox are recoloured, so
            ' more deeply nested controls keep their colours.
            For Each c In Me.Controls
                If TypeOf c Is Label Or TypeOf c Is Button Or TypeOf c Is CheckBox Then
                    c.forecolor = Color.MidnightBlue
                Else
                    If TypeOf c Is GroupBox Then
                        For Each ctr In c.controls
                            ctr.forecolor = Color.MidnightBlue
                        Next
                    End If
                End If
            Next
            ' Setting this back to True makes the buttons draw with the system visual-style
            ' background instead of the new form colour.
            btnIzlaz.UseVisualStyleBackColor = True
            btnNezakljuceni.UseVisualStyleBackColor = True
            btnZakljuceni.UseVisualStyleBackColor = True
        End If
    End Sub
End Class
