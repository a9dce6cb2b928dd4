' Stands in for SmartUpdate.exe, the maker's updater, which can't be had here. frmSplashScreen starts
' it when it lies beside the program, with one argument "<program name>,<major.minor.build>", and then
' ends the program so that the updater can replace it. There is no update server here: this
' stand-in only records the program name and version it was started with, one line per start, in
' SmartUpdate.txt in the spool folder (SMARTPOS_SPOOL, default <temp>/SmartPOS-spool), and ends.
Imports System.IO

Module Program

    Function Main(ByVal args() As String) As Integer
        Dim dijelovi = String.Join(" ", args).Split(","c)
        Dim program = dijelovi(0).Trim()
        Dim verzija = If(dijelovi.Length > 1, dijelovi(1).Trim(), "")
        Dim folder As String = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
        If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
        Directory.CreateDirectory(folder)
        Dim linija = Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & " program=" & program & " version=" & verzija
        File.AppendAllText(Path.Combine(folder, "SmartUpdate.txt"), linija & Environment.NewLine)
        Console.WriteLine("SmartUpdate: " & linija)
        Return If(program = "", 1, 0)
    End Function

End Module
