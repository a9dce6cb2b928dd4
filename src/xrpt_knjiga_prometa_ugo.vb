''' <summary>
''' Declares a public class; this declaration adds no members or logic.
''' </summary>
Public Class xrpt_knjiga_prometa_ugo

End Class
