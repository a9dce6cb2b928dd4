' Stand-in for RawPrinterHelper, the helper that hands a raw (ESC/POS) document to a printer through the
' Windows spooler (winspool.drv OpenPrinter/StartDocPrinter/WritePrinter). There is no Windows spooler here:
' each document is written, byte for byte, to the spool folder (environment variable SMARTPOS_SPOOL,
' default <temp>/SmartPOS-spool) as <printer name>_raw_<sequence>.txt.
Imports System.IO
Imports System.Text

Public Class RawPrinterHelper

    ' Returns True when the whole document was written, as WritePrinter reports it.
    Public Shared Function SendStringToPrinter(ByVal szPrinterName As String, ByVal szString As String) As Boolean
        Dim folder = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
        If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
        Directory.CreateDirectory(folder)
        Dim safe As New StringBuilder()
        For Each c In If(szPrinterName, "")
            safe.Append(If(Char.IsLetterOrDigit(c) OrElse c = "-"c OrElse c = "."c, c, "_"c))
        Next
        If safe.Length = 0 Then safe.Append("Default")
        Dim n = Directory.GetFiles(folder, safe.ToString() & "_raw_*.txt").Length + 1
        Dim file As String
        Do
            file = Path.Combine(folder, safe.ToString() & "_raw_" & n.ToString("0000") & ".txt")
            n += 1
        Loop While IO.File.Exists(file)
        ' The spooler takes the string as ANSI bytes (one byte a character, as the caller maps them).
        Dim bytes = Encoding.GetEncoding(1252).GetBytes(If(szString, ""))
        IO.File.WriteAllBytes(file, bytes)
        Return True
    End Function
End Class
