' Keeps a growing list of buttons (clsArray) or toggle-style radio buttons (clsArrayRB) created at
' run time on one host form. Each Add call builds the control, stores it in the collection and
' places it on the form. Remove takes the newest control off both again, so the list and the
' form's controls stay in step.
Imports System.Windows.Forms

Public Class clsArray
    Inherits CollectionBase

    Private ReadOnly HostForm As Form

    Public Function AddNewButton(ByVal X As Integer, ByVal Y As Integer, ByVal Height As Integer, ByVal Width As Integer, ByVal Tekst As String, ByVal Tag As Integer) As Button

        AddNewButton = New Button
        List.Add(AddNewButton)
        HostForm.Controls.Add(AddNewButton)
        ' X is applied to Top and Y to Left, and Tag stores the caller's integer unchanged.
        AddNewButton.Top = X
        AddNewButton.Width = Width
        AddNewButton.Left = Y
        AddNewButton.Height = Height
        AddNewButton.Tag = Tag
        AddNewButton.Text = Tekst

    End Function

    Public Sub New(ByVal host As Form)
        MyBase.New()
        HostForm = host
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As Button
        Get
            Return CType(List(Index), Button)
        End Get
    End Property

    ''' <summary>
    ''' Removes only the last-added button, first from the form and then from the list; on an empty
    ''' collection it does nothing.
    ''' </summary>
    Public Sub Remove()
        If Count > 0 Then
            HostForm.Controls.Remove(Me(Count - 1))
            List.RemoveAt(Count - 1)
        End If
    End Sub
End Class

Public Class clsArrayRB
    Inherits CollectionBase

    Private ReadOnly HostForm As Form

    Public Function AddNewRadioButton(ByVal X As Integer, ByVal Y As Integer, ByVal Height As Integer, ByVal Width As Integer, ByVal Tekst As String, ByVal Tag As Integer) As RadioButton

        AddNewRadioButton = New RadioButton
        List.Add(AddNewRadioButton)
        HostForm.Controls.Add(AddNewRadioButton)
        ' Button appearance draws the radio button as a push button; because these all sit
        ' directly on the same form, checking one unchecks the other radio buttons on that form.
        AddNewRadioButton.Appearance = Appearance.Button
        AddNewRadioButton.Top = X
        AddNewRadioButton.Width = Width
        AddNewRadioButton.Left = Y
        AddNewRadioButton.Height = Height
        AddNewRadioButton.Tag = Tag
        AddNewRadioButton.Text = Tekst

    End Function

    Public Sub New(ByVal host As Form)
        MyBase.New()
        HostForm = host
    End Sub

    Default Public ReadOnly Property RBItem(ByVal Index As Integer) As RadioButton
        Get
            Return CType(List(Index), RadioButton)
        End Get
    End Property

    Public Sub Remove()
        If Count > 0 Then
            HostForm.Controls.Remove(Me(Count - 1))
            List.RemoveAt(Count - 1)
        End If
    End Sub
End Class
