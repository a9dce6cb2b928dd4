' Keeps one VB6-compatible Printer object at module scope.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.Drawing.Printing

Module modNarudzbeRAW
    ''' <summary>
    ''' Dim makes it private, so only code inside this module can use it.
    ''' </summary>
    Dim p As New Printer
End Module
