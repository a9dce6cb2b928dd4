' Stand-in for Gma.QrCodeNet.Encoding (the Gma QR code encoder; not available here). The encoding
' is done by the QRCoder package; this keeps the resulting module matrix for the renderer.

Namespace Global.Gma.QrCodeNet.Encoding

    Public Enum ErrorCorrectionLevel
        L
        M
        Q
        H
    End Enum

    ''' <summary>The dark (True) and light modules of a QR code, without a quiet zone.</summary>
    Public Class BitMatrix
        Friend ReadOnly Moduli As Boolean(,)

        Friend Sub New(moduli As Boolean(,))
            Me.Moduli = moduli
        End Sub
    End Class

    Public Class QrCode
        Public Property Matrix As BitMatrix
    End Class

    Public Class QrEncoder
        Private ReadOnly _razina As ErrorCorrectionLevel

        Public Sub New(errorCorrectionLevel As ErrorCorrectionLevel)
            _razina = errorCorrectionLevel
        End Sub

        ''' <summary>Encodes content; False (and an empty code) when it cannot be encoded.</summary>
        Public Function TryEncode(content As String, ByRef qrCode As QrCode) As Boolean
            qrCode = New QrCode()
            If content Is Nothing Then Return False
            Try
                Dim ecc As QRCoder.QRCodeGenerator.ECCLevel
                Select Case _razina
                    Case ErrorCorrectionLevel.L : ecc = QRCoder.QRCodeGenerator.ECCLevel.L
                    Case ErrorCorrectionLevel.M : ecc = QRCoder.QRCodeGenerator.ECCLevel.M
                    Case ErrorCorrectionLevel.Q : ecc = QRCoder.QRCodeGenerator.ECCLevel.Q
                    Case Else : ecc = QRCoder.QRCodeGenerator.ECCLevel.H
                End Select
                Using gen As New QRCoder.QRCodeGenerator()
                    Using data = gen.CreateQrCode(content, ecc)
                        ' QRCoder's matrix carries a 4-module quiet zone on each side; the renderer
                        ' adds the quiet zone it is asked for.
                        Dim m = data.ModuleMatrix
                        Dim n = m.Count - 8
                        Dim moduli(n - 1, n - 1) As Boolean
                        For y = 0 To n - 1
                            For x = 0 To n - 1
                                moduli(x, y) = m(y + 4)(x + 4)
                            Next
                        Next
                        qrCode.Matrix = New BitMatrix(moduli)
                    End Using
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

End Namespace
