' Keeps runtime-created standard WinForms buttons for one host form. Each new button goes both
' into this list and into the form's Controls, so the two stay in step. Buttons are removed only
' from the end, last created first.
Imports System.Windows.Forms
Imports CButtonLib
Public Class clsArrayTM
    Inherits CollectionBase

    Private ReadOnly HostForm As System.Windows.Forms.Form


    Public Function AddNewButton(X As Int32, Y As Int32, Height As Int32, Width As Int32, Tekst As String, Tag As Int32) As System.Windows.Forms.Button
        Dim new_button As New System.Windows.Forms.Button
        List.Add(new_button)
        HostForm.Controls.Add(new_button)
        new_button.Top = Y
        new_button.Width = Width
        new_button.Left = X
        new_button.Height = Height
        new_button.Tag = Tag
        new_button.Text = Tekst
        Return new_button

    End Function

    Public Sub New(ByVal host As Form)
        HostForm = host
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As Windows.Forms.Button
        Get
            Return CType(List(Index), windows.forms.button)
        End Get
    End Property

    Public Sub Remove()
        If Count > 0 Then 'item(0) postoji 
            ' The button is taken off the form before it leaves the list, so it also disappears
            ' from the screen. An empty list is left unchanged.
            HostForm.Controls.Remove(Item(Count - 1))
            List.RemoveAt(Count - 1)
        End If
    End Sub

End Class
