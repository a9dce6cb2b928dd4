''' <summary>
''' Gives the late-bound sender the application icon and a dark red background.
''' </summary>
Module mod_style

    Function postavi_boje(ByVal sender) As Color
        sender.Icon = My.Resources.SMARTPOS_ICON
        sender.backcolor = Color.FromArgb(64, 0, 0)
    End Function

End Module
