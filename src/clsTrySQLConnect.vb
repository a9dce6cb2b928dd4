Imports System.Data.SqlClient

''' <summary>
''' Opens a connection to a server that may be unreachable without waiting the connection's own
''' (often long) timeout.
''' </summary>
Public Class clsTrySQLConnect

    ''' <summary>
    ''' Opens conn, giving up after timeout_sekundi seconds. Returns True when the connection is
    ''' open (also when it already was); on failure it stays closed and False is returned.
    ''' </summary>
    Public Shared Function QuickOpen(ByVal conn As SqlConnection, ByVal timeout_sekundi As Integer) As Boolean
        If conn.State = ConnectionState.Open Then Return True
        Try
            Dim veza As New SqlConnectionStringBuilder(conn.ConnectionString)
            veza.ConnectTimeout = timeout_sekundi
            conn.ConnectionString = veza.ConnectionString
            conn.Open()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
