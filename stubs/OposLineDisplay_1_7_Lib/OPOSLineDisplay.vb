' Stand-in for OposLineDisplay_1_7_Lib.OPOSLineDisplay (the OPOS line display control; no OPOS
' device here). It follows the OPOS open / claim / enable states and answers with OPOS result
' codes, and it keeps every command it is sent, one line each, in a file per device name in the
' spool folder (SMARTPOS_SPOOL, default <temp>/SmartPOS-spool).

Imports System.Globalization
Imports System.IO

Namespace Global.OposLineDisplay_1_7_Lib

    Public Class OPOSLineDisplay
        Private Const OPOS_SUCCESS As Integer = 0
        Private Const OPOS_E_CLOSED As Integer = 101
        Private Const OPOS_E_NOTCLAIMED As Integer = 103
        Private Const OPOS_E_DISABLED As Integer = 105
        Private Const OPOS_E_ILLEGAL As Integer = 106

        Private _ime As String
        Private _claimed As Boolean
        Private _enabled As Boolean
        Private _characterSet As Integer

        ''' <summary>
        ''' Any device name opens here, unlike OPOS, where a name with no configured device gives
        ''' OPOS_E_NOEXIST.
        ''' </summary>
        Public Function Open(deviceName As String) As Integer
            If _ime IsNot Nothing Then Return OPOS_E_ILLEGAL
            _ime = deviceName
            Zapisi("Open " & deviceName)
            Return OPOS_SUCCESS
        End Function

        Public Function Claim(timeout As Integer) As Integer
            If _ime Is Nothing Then Return OPOS_E_CLOSED
            _claimed = True
            Zapisi("Claim " & timeout)
            Return OPOS_SUCCESS
        End Function

        Public ReadOnly Property Claimed As Boolean
            Get
                Return _claimed
            End Get
        End Property

        ''' <summary>
        ''' Setting this while unclaimed is silently ignored here, while OPOS reports
        ''' OPOS_E_NOTCLAIMED through ResultCode, which this stub lacks.
        ''' </summary>
        Public Property DeviceEnabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                If _claimed Then
                    _enabled = value
                    Zapisi("DeviceEnabled " & value)
                End If
            End Set
        End Property

        Public Property CharacterSet As Integer
            Get
                Return _characterSet
            End Get
            Set(value As Integer)
                If _enabled Then
                    _characterSet = value
                    Zapisi("CharacterSet " & value)
                End If
            End Set
        End Property

        Public Function ClearText() As Integer
            If Not _enabled Then Return OPOS_E_DISABLED
            Zapisi("ClearText")
            Return OPOS_SUCCESS
        End Function

        ''' <summary>
        ''' Row and column go unchecked here, unlike OPOS, which returns OPOS_E_ILLEGAL for a
        ''' position outside the display.
        ''' </summary>
        Public Function DisplayTextAt(row As Integer, column As Integer, data As String, attribute As Integer) As Integer
            If Not _enabled Then Return OPOS_E_DISABLED
            Zapisi("DisplayTextAt " & row & "," & column & " attribute " & attribute & ": " & data)
            Return OPOS_SUCCESS
        End Function

        Public Function ReleaseDevice() As Integer
            If Not _claimed Then Return OPOS_E_NOTCLAIMED
            Zapisi("ReleaseDevice")
            _claimed = False
            _enabled = False
            Return OPOS_SUCCESS
        End Function

        Public Function Close() As Integer
            If _ime Is Nothing Then Return OPOS_E_CLOSED
            Zapisi("Close")
            _ime = Nothing
            _claimed = False
            _enabled = False
            Return OPOS_SUCCESS
        End Function

        Private Sub Zapisi(komanda As String)
            Dim folder = Environment.GetEnvironmentVariable("SMARTPOS_SPOOL")
            If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "SmartPOS-spool")
            Directory.CreateDirectory(folder)
            Dim ime = _ime
            For Each c In Path.GetInvalidFileNameChars()
                ime = ime.Replace(c, "_"c)
            Next
            File.AppendAllText(Path.Combine(folder, "OPOSLineDisplay-" & ime & ".txt"),
                               Date.Now.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture) & " " & komanda & Environment.NewLine)
        End Sub
    End Class

End Namespace
