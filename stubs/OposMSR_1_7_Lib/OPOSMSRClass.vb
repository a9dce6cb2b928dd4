' Stand-in for OposMSR_1_7_Lib.OPOSMSRClass (the OPOS magnetic stripe reader control; no OPOS
' device here). It follows the OPOS open / claim / enable states, answers with OPOS result codes
' and keeps every command it is sent in a file per device name in the spool folder (SMARTPOS_SPOOL,
' default <temp>/SmartPOS-spool). No card reader is attached, so no card is ever read: the track
' data stay empty and DataEvent is never raised.

Imports System.Globalization
Imports System.IO

Namespace Global.OposMSR_1_7_Lib

    Public Delegate Sub _IOPOSMSREvents_DataEventEventHandler(Status As Integer)

    Public Class OPOSMSRClass
        Private Const OPOS_SUCCESS As Integer = 0
        Private Const OPOS_E_CLOSED As Integer = 101
        Private Const OPOS_E_ILLEGAL As Integer = 106

        Private _ime As String
        Private _claimed As Boolean
        Private _enabled As Boolean
        Private _dataEventEnabled As Boolean

        Public Event DataEvent As _IOPOSMSREvents_DataEventEventHandler

        Public ReadOnly Property Track1Data As String = ""
        Public ReadOnly Property Track2Data As String = ""
        Public ReadOnly Property Track3Data As String = ""

        Public Function Open(deviceName As String) As Integer
            If _ime IsNot Nothing Then Return OPOS_E_ILLEGAL
            _ime = deviceName
            Zapisi("Open " & deviceName)
            Return OPOS_SUCCESS
        End Function

        Public Function ClaimDevice(timeout As Integer) As Integer
            If _ime Is Nothing Then Return OPOS_E_CLOSED
            _claimed = True
            Zapisi("ClaimDevice " & timeout)
            Return OPOS_SUCCESS
        End Function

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

        Public Property DataEventEnabled As Boolean
            Get
                Return _dataEventEnabled
            End Get
            Set(value As Boolean)
                If _ime IsNot Nothing Then
                    _dataEventEnabled = value
                    Zapisi("DataEventEnabled " & value)
                End If
            End Set
        End Property

        Public Function Close() As Integer
            If _ime Is Nothing Then Return OPOS_E_CLOSED
            Zapisi("Close")
            _ime = Nothing
            _claimed = False
            _enabled = False
            _dataEventEnabled = False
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
            File.AppendAllText(Path.Combine(folder, "OPOSMSR-" & ime & ".txt"),
                               Date.Now.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture) & " " & komanda & Environment.NewLine)
        End Sub
    End Class

End Namespace
