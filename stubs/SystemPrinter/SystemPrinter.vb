' Stand-in for the printers that System.Drawing.Printing prints to (the Windows print spooler and the
' receipt, kitchen and office printers installed in it). Mono here has none: setting a printer name
' fails and PrintDocument.Print ends in "No printers are installed". SystemPrinter.Install() puts a
' plain printer in their place (runtime patches made with Harmony): every printer name is taken as
' installed, and PrintDocument.Print runs the document's own BeginPrint, PrintPage (page after page
' while HasMorePages) and EndPrint handlers on a page image of the document's page size, keeping
' every string the handlers draw with its position. Each document is written as text to the spool
' folder (environment variable SMARTPOS_SPOOL, default <temp>/SmartPOS-spool), one file per document
' named <printer name>_<sequence>.txt: a DOCUMENT line, PAGE n, the page's text line by line (strings
' drawn at the same height joined left to right) and ENDDOC.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports HarmonyLib

Public Class SystemPrinter

    Private Shared harmony As Harmony
    ' The page being printed on this thread and the strings drawn on it (y, x, text).
    <ThreadStatic> Private Shared stranica As Graphics
    <ThreadStatic> Private Shared tekstovi As List(Of Tuple(Of Single, Single, String))

    ''' <summary>Installs the printer stand-in (once per process).</summary>
    Public Shared Sub Install()
        SyncLock GetType(SystemPrinter)
            If harmony IsNot Nothing Then Return
            harmony = New Harmony("SmartPOS.SystemPrinter")
            Dim svi = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance
            harmony.Patch(AccessTools.PropertyGetter(GetType(PrinterSettings), "IsValid"), prefix:=New HarmonyMethod(GetType(SystemPrinter).GetMethod("Instaliran", svi)))
            harmony.Patch(AccessTools.PropertySetter(GetType(PrinterSettings), "PrinterName"), prefix:=New HarmonyMethod(GetType(SystemPrinter).GetMethod("OdaberiPrinter", svi)))
            harmony.Patch(AccessTools.Method(GetType(PrintDocument), "Print"), prefix:=New HarmonyMethod(GetType(SystemPrinter).GetMethod("Ispisi", svi)))
            harmony.Patch(AccessTools.Method(GetType(Graphics), "DrawString", {GetType(String), GetType(Font), GetType(Brush), GetType(RectangleF), GetType(StringFormat)}),
                          prefix:=New HarmonyMethod(GetType(SystemPrinter).GetMethod("Crtaj", svi)))
            harmony.Patch(AccessTools.Method(GetType(Graphics), "MeasureCharacterRanges"), prefix:=New HarmonyMethod(GetType(SystemPrinter).GetMethod("Mjeri", svi)))
        End SyncLock
    End Sub

    ' Every printer name is an installed printer.
    Private Shared Function Instaliran(ByRef __result As Boolean) As Boolean
        __result = True
        Return False
    End Function

    ' The name is kept as it is given; there is no driver to load settings from.
    Private Shared Function OdaberiPrinter(__instance As PrinterSettings, value As String) As Boolean
        If value IsNot Nothing Then Traverse.Create(__instance).Field("printer_name").SetValue(value)
        Return False
    End Function

    ' All the other overloads of DrawString end in this one.
    Private Shared Function Crtaj(__instance As Graphics, s As String, layoutRectangle As RectangleF) As Boolean
        If __instance Is stranica AndAlso s IsNot Nothing Then tekstovi.Add(Tuple.Create(layoutRectangle.Y, layoutRectangle.X, s))
        Return True
    End Function

    ' As on a Windows printer page, an empty string measures as an empty region (Mono gives none).
    Private Shared Function Mjeri(__instance As Graphics, text As String, layoutRect As RectangleF, stringFormat As StringFormat, ByRef __result As Region()) As Boolean
        If __instance IsNot stranica OrElse Not String.IsNullOrEmpty(text) Then Return True
        __result = {New Region(New RectangleF(layoutRect.X, layoutRect.Y, 0, 0))}
        Return False
    End Function

    Private Shared Function Ispisi(__instance As PrintDocument) As Boolean
        Dim doc = __instance
        Dim tr = Traverse.Create(doc)
        Dim pe As New PrintEventArgs()
        tr.Method("OnBeginPrint", {GetType(PrintEventArgs)}).GetValue(pe)
        If pe.Cancel Then Return False
        Dim izlaz As New StringBuilder()
        Dim broj = 0
        Dim dalje As Boolean
        Do
            Dim ps = CType(doc.DefaultPageSettings.Clone(), PageSettings)
            tr.Method("OnQueryPageSettings", {GetType(QueryPageSettingsEventArgs)}).GetValue(New QueryPageSettingsEventArgs(ps))
            Dim papir As New Rectangle(0, 0, ps.PaperSize.Width, ps.PaperSize.Height)
            Dim m = ps.Margins
            Using slika As New Bitmap(Math.Max(1, papir.Width), Math.Max(1, papir.Height)), g = Graphics.FromImage(slika)
                stranica = g
                tekstovi = New List(Of Tuple(Of Single, Single, String))
                Dim e As New PrintPageEventArgs(g, New Rectangle(m.Left, m.Top, papir.Width - m.Left - m.Right, papir.Height - m.Top - m.Bottom), papir, ps)
                Try
                    tr.Method("OnPrintPage", {GetType(PrintPageEventArgs)}).GetValue(e)
                Finally
                    stranica = Nothing
                End Try
                broj += 1
                izlaz.AppendLine("PAGE " & broj)
                Dim red As New StringBuilder(), y = Single.NaN
                For Each t In tekstovi.OrderBy(Function(x) x.Item1).ThenBy(Function(x) x.Item2)
                    If Not Single.IsNaN(y) AndAlso Math.Abs(t.Item1 - y) >= 1 Then izlaz.AppendLine(red.ToString()) : red.Clear()
                    If red.Length > 0 Then red.Append("  ")
                    red.Append(t.Item3)
                    y = t.Item1
                Next
                If red.Length > 0 Then izlaz.AppendLine(red.ToString())
                If e.Cancel Then Exit Do
                dalje = e.HasMorePages
            End Using
        Loop While dalje
        tr.Method("OnEndPrint", {GetType(PrintEventArgs)}).GetValue(pe)
        Spremi(doc.PrinterSettings.PrinterName, "DOCUMENT printer=""" & doc.PrinterSettings.PrinterName & """ name=""" & doc.DocumentName & """ started=" & Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & vbCrLf & izlaz.ToString() & "ENDDOC" & vbCrLf)
        Return False
    End Function

    Private Shared Sub Spremi(printer As String, tekst As String)
        Dim folder = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
        If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
        Directory.CreateDirectory(folder)
        Dim safe As New StringBuilder()
        For Each c In If(printer, "")
            safe.Append(If(Char.IsLetterOrDigit(c) OrElse c = "-"c OrElse c = "."c, c, "_"c))
        Next
        If safe.Length = 0 Then safe.Append("Default")
        Dim n = Directory.GetFiles(folder, safe.ToString() & "_*.txt").Length + 1
        Do
            Dim file = Path.Combine(folder, safe.ToString() & "_" & n.ToString("D4") & ".txt")
            Try
                Using fs As New FileStream(file, FileMode.CreateNew, FileAccess.Write, FileShare.Read), w As New StreamWriter(fs, New UTF8Encoding(False))
                    w.Write(tekst)
                End Using
                Return
            Catch ex As IOException When IO.File.Exists(file)
                n += 1
            End Try
        Loop
    End Sub
End Class
