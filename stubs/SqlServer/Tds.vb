' Stands in for: Microsoft SQL Server's network side, the TDS protocol (MS-TDS) as the
' managed System.Data.SqlClient speaks it (prelogin without encryption, login7, SQL batch,
' RPC, transaction manager request, attention). The work is done by Engine on SQLite.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

Namespace SqlServer

    ''' <summary>Reads request messages from the client and writes token streams back in packets.</summary>
    Public Class TdsStream
        Private ReadOnly mNet As Stream
        Public PacketSize As Integer = 4096
        Private ReadOnly mOut As New MemoryStream()
        Private mPacketId As Byte = 1

        Public Sub New(s As Stream)
            mNet = s
        End Sub

        Private Sub ReadFully(buf As Byte(), off As Integer, count As Integer)
            While count > 0
                Dim n = mNet.Read(buf, off, count)
                If n <= 0 Then Throw New EndOfStreamException()
                off += n
                count -= n
            End While
        End Sub

        ''' <summary>Reads one whole message (all packets up to end of message).</summary>
        Public Function ReadMessage(ByRef msgType As Byte, ByRef status As Byte) As Byte()
            Dim ms As New MemoryStream()
            Dim hdr(7) As Byte
            Dim first = True
            Do
                ReadFully(hdr, 0, 8)
                Dim len = (CInt(hdr(2)) << 8) Or hdr(3)
                If first Then
                    msgType = hdr(0)
                    status = hdr(1)
                    first = False
                End If
                Dim body(len - 9) As Byte
                If len > 8 Then ReadFully(body, 0, len - 8) : ms.Write(body, 0, len - 8)
                If (hdr(1) And 1) <> 0 Then Exit Do
            Loop
            Return ms.ToArray()
        End Function

        ' ---- writing tokens ----
        Public Sub B(v As Byte)
            mOut.WriteByte(v)
        End Sub
        Public Sub Bytes(v As Byte())
            mOut.Write(v, 0, v.Length)
        End Sub
        Public Sub U16(v As Integer)
            mOut.WriteByte(CByte(v And &HFF))
            mOut.WriteByte(CByte((v >> 8) And &HFF))
        End Sub
        Public Sub I32(v As Integer)
            Bytes(BitConverter.GetBytes(v))
        End Sub
        Public Sub U32(v As UInteger)
            Bytes(BitConverter.GetBytes(v))
        End Sub
        Public Sub I64(v As Long)
            Bytes(BitConverter.GetBytes(v))
        End Sub
        Public Sub BVarchar(s As String)
            If s Is Nothing Then s = ""
            B(CByte(s.Length))
            Bytes(Encoding.Unicode.GetBytes(s))
        End Sub
        Public Sub USVarchar(s As String)
            If s Is Nothing Then s = ""
            U16(s.Length)
            Bytes(Encoding.Unicode.GetBytes(s))
        End Sub

        ''' <summary>Sends what was written as a message of the given type (4 = tabular result).</summary>
        Public Sub Flush(Optional msgType As Byte = 4)
            Dim data = mOut.ToArray()
            mOut.SetLength(0)
            Dim maxBody = PacketSize - 8
            Dim pos = 0
            Do
                Dim n = Math.Min(maxBody, data.Length - pos)
                Dim last = (pos + n >= data.Length)
                Dim pkt(n + 7) As Byte
                pkt(0) = msgType
                pkt(1) = If(last, CByte(1), CByte(0))
                pkt(2) = CByte(((n + 8) >> 8) And &HFF)
                pkt(3) = CByte((n + 8) And &HFF)
                ' The SPID bytes of each header are always 0 here, while SQL Server fills them
                ' with the server process id of the connection.
                pkt(4) = 0 : pkt(5) = 0
                pkt(6) = mPacketId
                pkt(7) = 0
                mPacketId = CByte((mPacketId + 1) Mod 256)
                Buffer.BlockCopy(data, pos, pkt, 8, n)
                mNet.Write(pkt, 0, pkt.Length)
                pos += n
                If last Then Exit Do
            Loop
            mNet.Flush()
        End Sub

        Public Function TakeBuffer() As Byte()
            Dim b = mOut.ToArray()
            mOut.SetLength(0)
            Return b
        End Function

        Public ReadOnly Property Pending As Long
            Get
                Return mOut.Length
            End Get
        End Property
    End Class

    ''' <summary>Little-endian reader over a request message.</summary>
    Public Class TdsReader
        Public Data As Byte()
        Public Pos As Integer

        Public Sub New(d As Byte(), Optional p As Integer = 0)
            Data = d
            Pos = p
        End Sub
        Public ReadOnly Property AtEnd As Boolean
            Get
                Return Pos >= Data.Length
            End Get
        End Property
        Public Function U8() As Byte
            Pos += 1
            Return Data(Pos - 1)
        End Function
        Public Function U16() As Integer
            Dim v = Data(Pos) Or (CInt(Data(Pos + 1)) << 8)
            Pos += 2
            Return v
        End Function
        Public Function I32() As Integer
            Dim v = BitConverter.ToInt32(Data, Pos)
            Pos += 4
            Return v
        End Function
        Public Function U32() As UInteger
            Dim v = BitConverter.ToUInt32(Data, Pos)
            Pos += 4
            Return v
        End Function
        Public Function I64() As Long
            Dim v = BitConverter.ToInt64(Data, Pos)
            Pos += 8
            Return v
        End Function
        Public Function Take(n As Integer) As Byte()
            Dim r(n - 1) As Byte
            Buffer.BlockCopy(Data, Pos, r, 0, n)
            Pos += n
            Return r
        End Function
        Public Function UnicodeChars(nChars As Integer) As String
            Dim s = Encoding.Unicode.GetString(Data, Pos, nChars * 2)
            Pos += nChars * 2
            Return s
        End Function
        Public Function BVarchar() As String
            Return UnicodeChars(U8())
        End Function
        Public Function USVarchar() As String
            Return UnicodeChars(U16())
        End Function
        ''' <summary>Skips ALL_HEADERS (TDS 7.2 and later).</summary>
        Public Sub SkipAllHeaders()
            ' The headers are skipped without being read, so the transaction descriptor and
            ' outstanding request count that SQL Server takes from ALL_HEADERS have no effect in
            ' this stub.
            If Data.Length - Pos < 4 Then Return
            Dim total = BitConverter.ToInt32(Data, Pos)
            If total >= 4 AndAlso total <= Data.Length - Pos Then Pos += total
        End Sub
        ''' <summary>Reads a PLP value (varchar(max) etc.); Nothing for NULL.</summary>
        Public Function Plp() As Byte()
            Dim total = I64()
            If total = -1 Then Return Nothing
            Dim ms As New MemoryStream()
            Do
                Dim n = I32()
                If n = 0 Then Exit Do
                ms.Write(Data, Pos, n)
                Pos += n
            Loop
            Return ms.ToArray()
        End Function
    End Class

End Namespace
