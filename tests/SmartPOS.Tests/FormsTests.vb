' Opens every concrete Form type of the program's assembly that has a public parameterless
' constructor, except the ones in Preskoceni, one at a time and in name order, and sorts what goes
' wrong into failures and console notes. For each form a 100 ms timer closes any new modal
' windows, a Dialogs scope given DialogResult.OK is active, and a 500 ms DoEvents loop lets Load,
' Shown and early timers run. Exceptions thrown from event handlers reach the test through
' Application.ThreadException and go into a list that is cleared for each form. Failures for all
' forms are collected and asserted once at the end, so a single run reports every broken form.
Imports System.Windows.Forms
Imports SmartPOS

''' <summary>
''' Every form of the program opens under Mono: created, shown and given its
''' Load/Shown, it throws no resource error and shows its controls. What a form finds missing in
''' the test database (its messages, its data errors) is written out, not failed.
''' </summary>
<Collection("Program")>
Public Class FormsTests
    Private ReadOnly db As ProgramDb

    ' Forms whose Load/Shown path reaches a bare End (it would end the test runner with it).
    Private Shared ReadOnly Preskoceni As New Dictionary(Of String, String) From {
        {"frmSplashScreen", "Timer1_Tick ends the program: no licence file here"},
        {"frmLoginUGO", "Load runs check_lic, which ends the program: the licence service refuses"}
    }

    Public Sub New(db As ProgramDb)
        Me.db = db
    End Sub

    ''' <summary>
    ''' A failure counts as a resource error if it is a MissingManifestResourceException, or if its
    ''' ToString text (message, stack trace and inner exceptions) mentions InitializeComponent,
    ''' ApplyResources or ResourceManager, which points to designer code failing to load resources.
    ''' </summary>
    Private Shared Function GreskaResursa(ex As Exception) As Boolean
        Dim s = ex.ToString()
        Return TypeOf ex Is Resources.MissingManifestResourceException OrElse s.Contains("InitializeComponent") OrElse
               s.Contains("ApplyResources") OrElse s.Contains("ResourceManager")
    End Function

    <Fact>
    Public Sub Every_form_opens_with_its_controls_visible()
        ' Activator.CreateInstance(tip) below needs a public parameterless constructor, and
        ' GetConstructor(Type.EmptyTypes) finds only public ones. Sorting by name keeps the order
        ' and the console output stable from run to run.
        Dim tipovi = GetType(frmSplashScreen).Assembly.GetTypes().Where(Function(x) GetType(Form).IsAssignableFrom(x) AndAlso Not x.IsAbstract AndAlso
                         x.GetConstructor(Type.EmptyTypes) IsNot Nothing AndAlso Not Preskoceni.ContainsKey(x.Name)).OrderBy(Function(x) x.Name).ToList()
        Dim greske As New List(Of String)
        Dim neuhvacene As New List(Of Exception)
        ' Exceptions raised inside event handlers while DoEvents pumps messages arrive here rather
        ' than at the Try around Show, so they would otherwise be lost.
        Dim handler As Threading.ThreadExceptionEventHandler = Sub(s, e) neuhvacene.Add(e.Exception)
        AddHandler Application.ThreadException, handler
        Try
            For Each tip In tipovi
                ' This snapshot lets the closer timer and the cleanup below touch only forms
                ' opened while this form loads, never forms already open before it.
                Dim prije = Application.OpenForms.Cast(Of Form)().ToList()
                neuhvacene.Clear()
                Dim f As Form = Nothing
                ' Modal forms that the form opens on its load path are closed like its message boxes.
                Dim zatvarac As New Timer With {.Interval = 100}
                AddHandler zatvarac.Tick, Sub()
                                              For Each o In Application.OpenForms.Cast(Of Form)().ToList()
                                                  ' Only modal windows that are new, other than the
                                                  ' form under test and other than message boxes, are
                                                  ' closed. The 500 ms loop below gives this 100 ms
                                                  ' timer several chances to fire.
                                                  If o.Modal AndAlso o IsNot f AndAlso Not prije.Contains(o) AndAlso o.GetType().Name <> "MessageBoxForm" Then o.Close()
                                              Next
                                          End Sub
                zatvarac.Start()
                Using d As New Dialogs(DialogResult.OK)
                    Try
                        f = CType(Activator.CreateInstance(tip), Form)
                        f.Show()
                    Catch ex As Exception
                        ' CreateInstance wraps a constructor's exception in a
                        ' TargetInvocationException; unwrapping it lets GreskaResursa and the
                        ' console see the real error. If the constructor throws, f stays Nothing
                        ' and the wait and visibility checks are skipped.
                        neuhvacene.Add(If(TypeOf ex Is Reflection.TargetInvocationException AndAlso ex.InnerException IsNot Nothing, ex.InnerException, ex))
                    End Try
                    Dim sat = Stopwatch.StartNew()
                    While f IsNot Nothing AndAlso sat.ElapsedMilliseconds < 500
                        Application.DoEvents()
                        Threading.Thread.Sleep(10)
                    End While
                    ' Only the form's direct child controls are checked; a form that closed itself
                    ' during loading is reported on the console, not failed.
                    If f IsNot Nothing AndAlso Not f.IsDisposed AndAlso Not f.Controls.Cast(Of Control)().Any(Function(c) c.Visible) Then greske.Add(tip.Name & ": no visible control")
                    If f IsNot Nothing AndAlso f.IsDisposed Then Console.WriteLine("[" & tip.Name & "] closed itself while loading")
                    zatvarac.Stop()
                    ' Every form opened during this iteration, including the one under test, is
                    ' closed and disposed so that it neither stays on screen nor counts as
                    ' pre-existing for the next form.
                    For Each o In Application.OpenForms.Cast(Of Form)().Where(Function(x) Not prije.Contains(x)).ToList()
                        o.Close()
                        o.Dispose()
                    Next
                    Application.DoEvents()
                    For Each ex In neuhvacene
                        ' When construction failed, every exception it produced is a failure; once
                        ' the form exists, only resource-like exceptions fail and data errors from
                        ' the test database are only printed.
                        If f Is Nothing OrElse GreskaResursa(ex) Then greske.Add(tip.Name & ": " & ex.ToString()) Else Console.WriteLine("[" & tip.Name & " load] " & ex.GetType().Name & ": " & ex.Message)
                    Next
                    ' A message box whose text contains "resource" in any letter case fails the
                    ' form; every other message is printed.
                    For Each m In d.Messages
                        If m.IndexOf("resource", StringComparison.OrdinalIgnoreCase) >= 0 Then greske.Add(tip.Name & ": message " & m) Else Console.WriteLine("[" & tip.Name & " message] " & m)
                    Next
                End Using
                ' The timer was stopped before cleanup so its Tick cannot fire against disposed
                ' forms; it is disposed only after the Dialogs scope ends.
                zatvarac.Dispose()
            Next
        Finally
            ' The handler is removed even if the loop throws, so later tests in the collection do
            ' not add to this test's list.
            RemoveHandler Application.ThreadException, handler
        End Try
        ' One assertion whose message lists every failure, one per line.
        Assert.True(greske.Count = 0, String.Join(vbLf, greske))
    End Sub
End Class
