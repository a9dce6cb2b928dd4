Imports System.Windows.Forms

''' <summary>
''' Answers the message boxes and dialogs the program opens while a test runs its code: a
''' WinForms timer on the test's thread, ticking inside the modal loop, records each message box's
''' text and closes it with the given answer.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly timer As New Timer With {.Interval = 50}
    Private ReadOnly answer As DialogResult

    Public Sub New(Optional answer As DialogResult = DialogResult.OK)
        Me.answer = answer
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Dim fld = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Messages.Add(If(fld IsNot Nothing, CStr(fld.GetValue(f)), f.Text))
                f.DialogResult = answer
                f.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
        timer.Dispose()
    End Sub
End Class
