' Prints a string flush against the right edge of the shared printer object p.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Partial Module modPOSIspisi

    Sub POSDesno(ByVal tekst As String)
        Try
            ' Start X is the printable width minus the text's width, so a width of 100 and text 30
            ' wide starts at 70.
            p.CurrentX = p.ScaleWidth - p.TextWidth(tekst)
            p.Print(tekst)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Module
