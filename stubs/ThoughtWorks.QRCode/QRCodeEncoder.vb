' Stand-in for ThoughtWorks.QRCode.Codec.QRCodeEncoder (the ThoughtWorks QR code encoder; not
' available here). The QR code is encoded by the QRCoder package at the requested version and
' error correction level, and drawn with System.Drawing at QRCodeScale pixels per module.

Imports System.Drawing

Namespace Global.ThoughtWorks.QRCode.Codec

    Public Class QRCodeEncoder

        Public Enum ENCODE_MODE
            NUMERIC
            [BYTE]
        End Enum

        Public Enum ERROR_CORRECTION
            L
            M
        End Enum

        Public Property QRCodeEncodeMode As ENCODE_MODE = ENCODE_MODE.BYTE
        Public Property QRCodeScale As Integer = 4
        ''' <summary>The QR version (1 to 40); 0 picks the smallest version that holds the data.</summary>
        Public Property QRCodeVersion As Integer = 7
        Public Property QRCodeErrorCorrect As ERROR_CORRECTION = ERROR_CORRECTION.M

        ''' <summary>Encodes content; throws when it does not fit the mode or the version.</summary>
        Public Function Encode(content As String) As Bitmap
            If String.IsNullOrEmpty(content) Then Throw New ArgumentException("Nothing to encode.")
            If QRCodeEncodeMode = ENCODE_MODE.NUMERIC AndAlso Not content.All(Function(c) c >= "0"c AndAlso c <= "9"c) Then
                Throw New ArgumentException("Numeric mode takes digits only.")
            End If
            If QRCodeVersion < 0 OrElse QRCodeVersion > 40 Then Throw New ArgumentException("Invalid version.")
            Dim ecc = If(QRCodeErrorCorrect = ERROR_CORRECTION.L, QRCoder.QRCodeGenerator.ECCLevel.L, QRCoder.QRCodeGenerator.ECCLevel.M)
            Dim verzija = If(QRCodeVersion = 0, -1, QRCodeVersion)
            Using gen As New QRCoder.QRCodeGenerator()
                Using data = gen.CreateQrCode(content, ecc, False, False, QRCoder.QRCodeGenerator.EciMode.Default, verzija)
                    ' QRCoder's matrix carries a 4-module quiet zone on each side, which is left out.
                    Dim m = data.ModuleMatrix
                    Dim n = m.Count - 8
                    Dim s = Math.Max(1, QRCodeScale)
                    Dim bmp As New Bitmap(n * s, n * s)
                    Using g = Graphics.FromImage(bmp)
                        g.Clear(Color.White)
                        For y = 0 To n - 1
                            For x = 0 To n - 1
                                If m(y + 4)(x + 4) Then g.FillRectangle(Brushes.Black, x * s, y * s, s, s)
                            Next
                        Next
                    End Using
                    Return bmp
                End Using
            End Using
        End Function

    End Class

End Namespace
