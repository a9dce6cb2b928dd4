' Stand-in for the DevExpress WinForms pieces the program uses (DevExpress.XtraEditors XtraForm,
' SimpleButton, XtraMessageBox; DevExpress.XtraWaitForm.WaitForm; DevExpress.XtraSplashScreen
' SplashScreenManager), which are not available here. They are built on the nearest Windows Forms
' classes: XtraForm is a Form, SimpleButton a Button, XtraMessageBox shows a MessageBox, and the
' splash screen manager shows an instance of the wait form type it is given.
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevExpress.XtraEditors

    Public Class XtraForm
        Inherits Form
    End Class

    Public Enum ImageLocation
        [Default] = 0
        TopCenter = 1
        TopLeft = 2
        TopRight = 3
        MiddleCenter = 4
        MiddleLeft = 5
        MiddleRight = 6
        BottomCenter = 7
        BottomLeft = 8
        BottomRight = 9
    End Enum

    ''' <summary>Names a built-in DevExpress image; no image library exists here, so the name is only kept.</summary>
    Public Class DxImageUri
        Public Property Uri As String = ""

        Public Overrides Function ToString() As String
            Return Uri
        End Function
    End Class

    Public Class SimpleButton
        Inherits Button

        Private _imageLocation As ImageLocation = ImageLocation.Default

        Public ReadOnly Property ImageUri As New DxImageUri()

        Public Property ImageLocation As ImageLocation
            Get
                Return _imageLocation
            End Get
            Set(value As ImageLocation)
                _imageLocation = value
                Select Case value
                    Case ImageLocation.TopCenter : ImageAlign = ContentAlignment.TopCenter
                    Case ImageLocation.TopLeft : ImageAlign = ContentAlignment.TopLeft
                    Case ImageLocation.TopRight : ImageAlign = ContentAlignment.TopRight
                    Case ImageLocation.MiddleCenter : ImageAlign = ContentAlignment.MiddleCenter
                    Case ImageLocation.MiddleLeft : ImageAlign = ContentAlignment.MiddleLeft
                    Case ImageLocation.MiddleRight : ImageAlign = ContentAlignment.MiddleRight
                    Case ImageLocation.BottomCenter : ImageAlign = ContentAlignment.BottomCenter
                    Case ImageLocation.BottomLeft : ImageAlign = ContentAlignment.BottomLeft
                    Case ImageLocation.BottomRight : ImageAlign = ContentAlignment.BottomRight
                End Select
            End Set
        End Property
    End Class

    Public NotInheritable Class XtraMessageBox
        Private Sub New()
        End Sub

        Public Shared Function Show(text As String) As DialogResult
            Return MessageBox.Show(text)
        End Function

        Public Shared Function Show(text As String, caption As String) As DialogResult
            Return MessageBox.Show(text, caption)
        End Function

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
            Return MessageBox.Show(text, caption, buttons)
        End Function

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon)
        End Function

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon, defaultButton)
        End Function

        Public Shared Function Show(owner As IWin32Window, text As String) As DialogResult
            Return MessageBox.Show(owner, text)
        End Function

        Public Shared Function Show(owner As IWin32Window, text As String, caption As String) As DialogResult
            Return MessageBox.Show(owner, text, caption)
        End Function

        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons)
        End Function

        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons, icon)
        End Function

        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons, icon, defaultButton)
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraWaitForm

    ''' <summary>Base of a wait form: SetCaption/SetDescription are called by SplashScreenManager.Default.</summary>
    Public Class WaitForm
        Inherits DevExpress.XtraEditors.XtraForm

        Public Overridable Sub SetCaption(caption As String)
            Text = caption
        End Sub

        Public Overridable Sub SetDescription(description As String)
        End Sub

        Public Overridable Sub ProcessCommand(cmd As [Enum], arg As Object)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraSplashScreen

    ''' <summary>
    ''' Shows one splash/wait form at a time: ShowForm creates and shows an instance of the given form
    ''' type, CloseForm closes it, Default (Nothing while no form is shown) sets its caption and description.
    ''' </summary>
    Public Class SplashScreenManager
        Private Shared _manager As SplashScreenManager
        Private ReadOnly _form As Form

        Private Sub New(form As Form)
            _form = form
        End Sub

        Public Shared ReadOnly Property [Default] As SplashScreenManager
            Get
                If _manager IsNot Nothing AndAlso _manager._form.IsDisposed Then _manager = Nothing
                Return _manager
            End Get
        End Property

        Public Shared ReadOnly Property IsSplashFormVisible As Boolean
            Get
                Return [Default] IsNot Nothing
            End Get
        End Property

        Public Shared Sub ShowForm(type As Type)
            ShowForm(Nothing, type, True, True, True)
        End Sub

        Public Shared Sub ShowForm(parentForm As Form, type As Type)
            ShowForm(parentForm, type, True, True, True)
        End Sub

        Public Shared Sub ShowForm(parentForm As Form, type As Type, useFadeIn As Boolean, useFadeOut As Boolean)
            ShowForm(parentForm, type, useFadeIn, useFadeOut, True)
        End Sub

        ''' <summary>
        ''' parentForm, useFadeIn and useFadeOut are ignored. The form is shown on the caller's
        ''' thread with no fade, whereas DevExpress runs wait forms on a thread of their own, so
        ''' here the form only repaints when the caller's thread pumps messages or Refresh is
        ''' called.
        ''' </summary>
        Public Shared Sub ShowForm(parentForm As Form, type As Type, useFadeIn As Boolean, useFadeOut As Boolean, throwExceptionIfAlreadyOpened As Boolean)
            If type Is Nothing Then Throw New ArgumentNullException(NameOf(type))
            If [Default] IsNot Nothing Then
                If throwExceptionIfAlreadyOpened Then Throw New InvalidOperationException("Splash Form has already been opened.")
                Return
            End If
            ' Throws InvalidCastException if the type is not a Form and MissingMethodException if
            ' it has no parameterless constructor, because the instance is built through
            ' Activator.
            Dim f = CType(Activator.CreateInstance(type), Form)
            f.StartPosition = FormStartPosition.CenterScreen
            f.ShowInTaskbar = False
            f.TopMost = True
            _manager = New SplashScreenManager(f)
            f.Show()
            f.Refresh()
        End Sub

        Public Shared Sub CloseForm()
            CloseForm(True)
        End Sub

        Public Shared Sub CloseForm(throwExceptionIfAlreadyClosed As Boolean)
            Dim m = [Default]
            _manager = Nothing
            If m Is Nothing Then
                If throwExceptionIfAlreadyClosed Then Throw New InvalidOperationException("Splash Form is not shown.")
                Return
            End If
            m._form.Close()
            m._form.Dispose()
        End Sub

        Public Sub SetWaitFormCaption(caption As String)
            CallText("SetCaption", caption)
        End Sub

        Public Sub SetWaitFormDescription(description As String)
            CallText("SetDescription", description)
        End Sub

        ''' <summary>Calls the form's own SetCaption/SetDescription when it has one; a caption otherwise becomes its title.</summary>
        Private Sub CallText(methodName As String, value As String)
            If _form.IsDisposed Then Return
            Dim m = _form.GetType().GetMethod(methodName, New Type() {GetType(String)})
            If m IsNot Nothing Then
                m.Invoke(_form, New Object() {value})
            ElseIf methodName = "SetCaption" Then
                _form.Text = value
            End If
            _form.Refresh()
        End Sub
    End Class

End Namespace
