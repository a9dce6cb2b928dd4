' Stands in for the CENT decryption tool UNSCR.EXE (C:\Smart\Cript, run by modUcitajIzCenta.vb
' Dekriptiraj on each CENT export file before it is read). Both ends of the CENT exchange are
' stand-ins here, so the file is passed on unchanged: "UNSCR.EXE <from> <to>" copies <from> to <to>
' and keeps a line (tool, both names, bytes) in CENT.txt in the spool folder (SMARTPOS_SPOOL, default
' <temp>/SmartPOS-spool). The program finds it under the name C:\Smart\Cript\UNSCR.EXE (see README:
' the CENT jobs).
Imports System.IO

Module Program

    Function Main(ByVal args() As String) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: UNSCR.EXE <from> <to>")
            Return 2
        End If
        File.Copy(args(0), args(1), True)
        Dim folder As String = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
        If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
        Directory.CreateDirectory(folder)
        File.AppendAllText(Path.Combine(folder, "CENT.txt"), "UNSCR " & args(0) & " -> " & args(1) & " " & New FileInfo(args(1)).Length & Environment.NewLine)
        Return 0
    End Function

End Module
