''' <summary>
''' Tax recap inside xrpt_knjiga_prometa_ugo (XrSubreport1): one row per tax group from the second
''' table of knjiga_prometa, with the totals at the end.
''' </summary>
Public Class xrpt_knjiga_prometa_ugo_sub

End Class
