''' <summary>
''' Handles the forms shown on the last entry of Screen.AllScreens. big_screen_prikaz closes any
''' open copy of either big-screen form and then shows the requested one at that screen's top-left
''' corner, unless option 202 reads "0" or Nothing.
''' </summary>
Module mod2ndDisplay

    Sub Start2ndScreen(argument As String)
    End Sub

    Sub big_screen_prikaz(forma As String)
        ' Both checks exit before any form is closed, so a disabled option leaves the windows that
        ' are open as they are.
        If read_opt(1, 202, False) = "0" Then Exit Sub
        If read_opt(1, 202, False) = Nothing Then Exit Sub

        If Application.OpenForms.OfType(Of frm_big_screen_main).Any Then
            Application.OpenForms("frm_big_screen_main").Close()
        End If
        If Application.OpenForms.OfType(Of frm_big_screen).Any Then
            Application.OpenForms("frm_big_screen").Close()
        End If

        ' Show the forms again
        If forma = "frm_big_screen" Then
            frm_big_screen.Location = Screen.AllScreens(UBound(Screen.AllScreens)).Bounds.Location
            frm_big_screen.Show()
        ElseIf forma = "frm_big_screen_main" Then
            frm_big_screen_main.Location = Screen.AllScreens(UBound(Screen.AllScreens)).Bounds.Location
            frm_big_screen_main.Show()
        End If

    End Sub


    Sub display_800_480_glavni_ekran()

    End Sub

End Module
