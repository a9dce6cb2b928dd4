' Stand-in for the Windows Media Player ActiveX control (AxWMPLib.AxWindowsMediaPlayer and the WMPLib
' interop types), which can't be hosted here (no ActiveX; Mono's AxHost is not implemented). It is a
' plain control that keeps the media URL it is given and shows it; no sound device is driven.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace WMPLib

    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsReady = 10
    End Enum

End Namespace

Namespace AxWMPLib

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        Private _url As String = ""
        Private _state As WMPLib.WMPPlayState = WMPLib.WMPPlayState.wmppsUndefined

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
            BackColor = Color.Black
            ForeColor = Color.White
            Size = New Size(245, 45)
        End Sub

        ''' <summary>The control's saved ActiveX state from the form's resources; kept as given.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property OcxState As AxHost.State

        ''' <summary>The media to play; setting it starts playback in the real control.</summary>
        Public Property URL As String
            Get
                Return _url
            End Get
            Set(value As String)
                _url = If(value, "")
                _state = If(_url = "", WMPLib.WMPPlayState.wmppsUndefined, WMPLib.WMPPlayState.wmppsPlaying)
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property playState As WMPLib.WMPPlayState
            Get
                Return _state
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim shown = If(_url = "", "", IO.Path.GetFileName(_url.Replace("\", "/")))
            TextRenderer.DrawText(e.Graphics, If(shown = "", "", ChrW(&H25B6) & " " & shown), Font, ClientRectangle, ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        End Sub
    End Class

End Namespace
