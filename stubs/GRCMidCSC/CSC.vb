' Stand-in for GRCMidCSC.CSC (the TCP client of the GRC Thor FIN accounting server; not available
' here). PosaljiZahtjev connects to the server and port given to the constructor, sends the
' request as one line and returns the server's answer (at most bufferSize bytes); it throws when
' nothing answers within the timeout.

Imports System.Net.Sockets
Imports System.Text

Namespace Global.GRCMidCSC

    Public Class CSC
        Implements IDisposable

        Private ReadOnly _server As String
        Private ReadOnly _port As Integer
        Private ReadOnly _buffer As Integer
        Private ReadOnly _timeout As Integer
        Private _klijent As TcpClient

        Public Sub New(server As String, port As Integer, bufferSize As Integer, timeoutMs As Integer)
            _server = server
            _port = port
            _buffer = bufferSize
            _timeout = timeoutMs
        End Sub

        Public Function PosaljiZahtjev(zahtjev As String) As String
            If _klijent Is Nothing Then
                Dim k As New TcpClient()
                Dim veza = k.BeginConnect(_server, _port, Nothing, Nothing)
                If Not veza.AsyncWaitHandle.WaitOne(_timeout) Then
                    k.Close()
                    Throw New TimeoutException("Thor FIN " & _server & ":" & _port & " se ne javlja.")
                End If
                k.EndConnect(veza)
                k.SendTimeout = _timeout
                k.ReceiveTimeout = _timeout
                _klijent = k
            End If
            Dim s = _klijent.GetStream()
            Dim podaci = Encoding.UTF8.GetBytes(zahtjev & vbCrLf)
            s.Write(podaci, 0, podaci.Length)
            Dim odgovor(_buffer - 1) As Byte
            Dim n = s.Read(odgovor, 0, odgovor.Length)
            Return Encoding.UTF8.GetString(odgovor, 0, n)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If _klijent IsNot Nothing Then _klijent.Close()
            _klijent = Nothing
        End Sub
    End Class

End Namespace
