' Stand-in for Gma.QrCodeNet.Encoding.Windows.Render (the Gma QR code renderer; not available
' here): draws a module matrix with System.Drawing and writes the image to a stream.

Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports Gma.QrCodeNet.Encoding

Namespace Global.Gma.QrCodeNet.Encoding.Windows.Render

    ''' <summary>
    ''' Only Four is defined here. The Gma library's enum also offers Zero and Two.
    ''' </summary>
    Public Enum QuietZoneModules
        Four = 4
    End Enum

    Public Class FixedModuleSize
        Friend ReadOnly ModuleSize As Integer
        Friend ReadOnly QuietZone As Integer

        Public Sub New(moduleSize As Integer, quietZoneModules As QuietZoneModules)
            Me.ModuleSize = moduleSize
            QuietZone = CInt(quietZoneModules)
        End Sub
    End Class

    Public Class GraphicsRenderer
        Private ReadOnly _velicina As FixedModuleSize
        Private ReadOnly _tamna As Brush
        Private ReadOnly _svijetla As Brush

        Public Sub New(sizeCalculator As FixedModuleSize, darkBrush As Brush, lightBrush As Brush)
            _velicina = sizeCalculator
            _tamna = darkBrush
            _svijetla = lightBrush
        End Sub

        Public Sub WriteToStream(matrix As BitMatrix, imageFormat As ImageFormat, stream As Stream)
            Dim m = matrix.Moduli
            Dim n = m.GetLength(0)
            Dim s = _velicina.ModuleSize
            Dim q = _velicina.QuietZone
            Dim strana = (n + 2 * q) * s
            Using bmp As New Bitmap(strana, strana)
                Using g = Graphics.FromImage(bmp)
                    g.FillRectangle(_svijetla, 0, 0, strana, strana)
                    For x = 0 To n - 1
                        For y = 0 To n - 1
                            If m(x, y) Then g.FillRectangle(_tamna, (x + q) * s, (y + q) * s, s, s)
                        Next
                    Next
                End Using
                bmp.Save(stream, imageFormat)
            End Using
        End Sub
    End Class

End Namespace
